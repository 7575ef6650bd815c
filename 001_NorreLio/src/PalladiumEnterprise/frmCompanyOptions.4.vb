' Keeps the company options form consistent as the user edits it: each handler enables, disables,
' resets or fills dependent controls when a governing checkbox, option or value changes. Options
' that make a blank field a warning or an error are only accepted once the related master data
' exists. The Fetch*Count helpers provide the count, and a count of zero reverts the choice to
' Allow. Shared state is written as the user works: blnEasyRosterDBAuthenticate by the connection
' test, blnLaunchLinkAcc by the delivery-advice check (skipped while blnLoadingForm is True), and
' PL_AutoIssuePT and PL_AutoPrintPT by the warehouse boxes. Some handlers call other handlers
' directly, so their dependent controls update even when no event fires.
Imports C1.Win.C1List
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmCompanyOptions
    Inherits Form

#Region "General"

    ''' <summary>
    ''' Opens the segmentation dialog modally, so the next line runs only after it closes.
    ''' </summary>
    Private Sub btnGLAccountSegmentFormat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGLAccountSegmentFormat.Click
        Dim frm As New ucGLAccountSegmentation
        frm.ShowDialog()
        ' The mask is replaced only when the dialog reports success; if the dialog is cancelled,
        ' the current format stays as it was.
        If frm.Result = True Then
            mskAccountNumberFormat.Text = frm.txtSegmentString.Text
        End If
    End Sub

    ''' <summary>
    ''' The four connection boxes follow the checkbox, and the text they hold is kept either way.
    ''' The test button has a stricter rule than the boxes.
    ''' </summary>
    Private Sub chkERDatabaseUpdate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkERDatabaseUpdate.CheckedChanged
        If chkERDatabaseUpdate.Checked = True Then
            txtERServerName.Enabled = True
            txtERUsername.Enabled = True
            txtERPassword.Enabled = True
            txtERDatabase.Enabled = True
            ' Enabling the boxes does not by itself enable the test button. The helper turns it on
            ' only if all four boxes already hold text.
            EnabledEasyRosterTestConnectionButton()
        ElseIf chkERDatabaseUpdate.Checked = False Then
            txtERServerName.Enabled = False
            txtERUsername.Enabled = False
            txtERPassword.Enabled = False
            txtERDatabase.Enabled = False
            ' Unchecking disables the test button whatever the boxes contain.
            ERConnection_Button.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Builds a SQL Server connection string from the four boxes using SQL authentication
    ''' (UserID/Password). It then tries to open the connection and records the outcome in
    ''' blnEasyRosterDBAuthenticate.
    ''' </summary>
    Private Sub ERTestConnection_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ERConnection_Button.Click
        Dim databaseConnection As New SqlClient.SqlConnection
        Try
            ' The builder escapes values such as passwords containing ';' or '=', which plain
            ' string concatenation would corrupt.
            Dim connectionBuilder As New SqlClient.SqlConnectionStringBuilder
            connectionBuilder.DataSource = txtERServerName.Text
            connectionBuilder.InitialCatalog = txtERDatabase.Text
            connectionBuilder.UserID = txtERUsername.Text
            connectionBuilder.Password = txtERPassword.Text
            databaseConnection.ConnectionString = connectionBuilder.ConnectionString
            ' A newly created connection starts Closed, so Open is attempted on every click. A bad
            ' server, database or login throws and goes to a Catch rather than to the Else branch.
            If databaseConnection.State <> ConnectionState.Open Then
                databaseConnection.Open()
                If databaseConnection.State = ConnectionState.Open Then
                    MessageBox.Show("EasyRoster database connection authenticated successfully.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    blnEasyRosterDBAuthenticate = True
                Else
                    MessageBox.Show("EasyRoster database connection is not authenticated.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    blnEasyRosterDBAuthenticate = False
                End If
            End If
        Catch ex As SqlClient.SqlException
            ' SQL errors and any other exception are treated the same way: the error is shown
            ' without ending the form, and the authenticated flag is cleared.
            ErrorDialog.Show(ex, Me, False)
            blnEasyRosterDBAuthenticate = False
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            blnEasyRosterDBAuthenticate = False
        Finally
            ' Closing sits in its own Try with an empty Catch, so a failure while closing cannot
            ' replace the error already reported above.
            Try
                If Not databaseConnection.State = ConnectionState.Closed Then
                    databaseConnection.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves all four connection boxes. Any edit invalidates an earlier successful
    ''' test, because that result only held for the values that were tested.
    ''' </summary>
    Private Sub txtEasyRoster_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtERServerName.TextChanged, txtERPassword.TextChanged, txtERDatabase.TextChanged, txtERUsername.TextChanged
        ' Clearing the flag here means a test must be run again after every change, for example
        ' after fixing a typo in the server name.
        blnEasyRosterDBAuthenticate = False
        EnabledEasyRosterTestConnectionButton()
    End Sub

    ''' <summary>
    ''' Enables the test button only when the database, server, user name and password boxes all
    ''' contain text.
    ''' </summary>
    Private Sub EnabledEasyRosterTestConnectionButton()
        ' A single empty box, such as a blank password, leaves the button disabled.
        If Not String.IsNullOrEmpty(txtERDatabase.Text) And _
            Not String.IsNullOrEmpty(txtERServerName.Text) And _
            Not String.IsNullOrEmpty(txtERUsername.Text) And _
            Not String.IsNullOrEmpty(txtERPassword.Text) Then
            ERConnection_Button.Enabled = True
        Else
            ERConnection_Button.Enabled = False
        End If
    End Sub

#End Region

#Region "Accounts Payable"

    ''' <summary>
    ''' Select(0, 1000) selects from the first character for a length far beyond any value shown, so
    ''' the whole number is highlighted and typing replaces it. The other _Enter handlers below use
    ''' the same call.
    ''' </summary>
    Private Sub nudP1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudP1.Enter
        nudP1.Select(0, 1000)
    End Sub

    Private Sub nudP2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudP2.Enter
        nudP2.Select(0, 1000)
    End Sub

    Private Sub nudP3_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudP3.Enter
        nudP3.Select(0, 1000)
    End Sub

    Private Sub nudPayReq_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudPayReq.Enter
        nudPayReq.Select(0, 1000)
    End Sub

    Private Sub nudFactorCL_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudFactorCL.Enter
        nudFactorCL.Select(0, 1000)
    End Sub

    ''' <summary>
    ''' Both the Warning and Error options share this check. Choosing either is only allowed once at
    ''' least one authorization reason code exists.
    ''' </summary>
    Private Sub optAPAuthRCBlank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAPAuthRCBlankWarning.Click, optAPAuthRCBlankError.Click
        ' Any positive count keeps the user's choice; the handler returns straight away.
        Dim iReasonCodeCount As Int32 = FetchAuthReasonCount()
        If iReasonCodeCount > 0 Then Exit Sub
        MessageBox.Show("Authorization Reason Codes Need To Be Setup Before This Option Can Be Selected!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        ' With a count of 0, the choice is reverted by checking the Allow option after the message
        ' is shown.
        optAPAuthRCBlankAllow.Checked = True
    End Sub

    ''' <summary>
    ''' Same guard as above, but it depends on the department count.
    ''' </summary>
    Private Sub optAPDeptBlank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAPDeptBlankWarning.Click, optAPDeptBlankError.Click
        Dim iDepartment As Int32 = FetchDepartmentCount()
        If iDepartment > 0 Then Exit Sub
        MessageBox.Show("Departments Need To Be Setup Before This Option Can Be Selected!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        optAPDeptBlankAllow.Checked = True
    End Sub

#End Region

#Region "Pay Codes"

    ''' <summary>
    ''' Only the manual and system-generated options are wired here. The free-format branch runs
    ''' when one of those two changes while the free-format option is the checked one.
    ''' </summary>
    Private Sub PayCodeConvention_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles optPayCodeConManual.CheckedChanged, optPayCodeConSystemGenerated.CheckedChanged
        ' All tooltips are removed first, so a "Maximum Value" hint from system-generated mode
        ' does not stay after switching to another mode.
        ttPayMaxValues.RemoveAll()
        ' Free format uses no segments: both type boxes and counts are disabled and the counts are
        ' zeroed.
        If optPayCodeConFreeFormat.Checked = True Then
            cboPayCodeConSeg1CharType.Enabled = False
            nudPayCodeConSeg1CharCount.Value = 0
            nudPayCodeConSeg1CharCount.Enabled = False
            cboPayCodeConSeg2CharType.Enabled = False
            nudPayCodeConSeg2CharCount.Value = 0
            nudPayCodeConSeg2CharCount.Enabled = False
        ElseIf optPayCodeConSystemGenerated.Checked = True Then
            cboPayCodeConSeg1CharType.Enabled = True
            cboPayCodeConSeg1CharType.SelectedIndex = 0
            nudPayCodeConSeg1CharCount.Enabled = True
            ' Lowering Maximum below the current Value clamps the value, so a manual count of 10
            ' becomes 4 here.
            nudPayCodeConSeg1CharCount.Maximum = 4
            ttPayMaxValues.SetToolTip(nudPayCodeConSeg1CharCount, "Maximum Value: 4")
            cboPayCodeConSeg2CharType.Enabled = False
            cboPayCodeConSeg2CharType.SelectedIndex = 1
            nudPayCodeConSeg2CharCount.Enabled = True
            nudPayCodeConSeg2CharCount.Maximum = 4
            ttPayMaxValues.SetToolTip(nudPayCodeConSeg2CharCount, "Maximum Value: 4")
        Else
            cboPayCodeConSeg1CharType.Enabled = True
            nudPayCodeConSeg1CharCount.Enabled = True
            nudPayCodeConSeg1CharCount.Maximum = 999
            cboPayCodeConSeg2CharType.Enabled = True
            nudPayCodeConSeg2CharCount.Enabled = True
            nudPayCodeConSeg2CharCount.Maximum = 999
        End If
    End Sub

    ''' <summary>
    ''' In system-generated mode, segment 2's type is kept opposite to segment 1's. In the other
    ''' modes the two types are independent.
    ''' </summary>
    Private Sub cboPayCodeConSeg1CharType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPayCodeConSeg1CharType.SelectedIndexChanged
        If optPayCodeConSystemGenerated.Checked = True Then
            ' Index 0 for segment 1 gives index 1 for segment 2; any other index for segment 1
            ' gives index 0.
            If cboPayCodeConSeg1CharType.SelectedIndex = 0 Then
                cboPayCodeConSeg2CharType.SelectedIndex = 1
            Else
                cboPayCodeConSeg2CharType.SelectedIndex = 0
            End If
        End If
    End Sub

#End Region

#Region "Purchase Order Approvals"

    ''' <summary>
    ''' Turning PO approvals on enables and checks both limit boxes, and their CheckedChanged
    ''' handlers then enable numDocLimit and numVendorLimit. It also locks grpPRO with the PR
    ''' approve option selected.
    ''' </summary>
    Private Sub chkPOApprovals_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPOApprovals.CheckedChanged
        If chkPOApprovals.CheckState = CheckState.Checked Then
            chkPOApprovalDocLimit.Enabled = True
            chkPOApprovalVenLimit.Enabled = True
            chkTrackBudgetsonPurchaseRequisitions.Enabled = True

            ' Changing these check states raises chkPOApprovalDocLimit_CheckedChanged and
            ' chkPOApprovalVenLimit_CheckedChanged, which set the enabled state of the numeric
            ' limit boxes.
            chkPOApprovalDocLimit.CheckState = CheckState.Checked
            chkPOApprovalVenLimit.CheckState = CheckState.Checked
            chkTrackBudgetsonPurchaseRequisitions.CheckState = CheckState.Unchecked
            ' grpPRO is disabled only after optAPPRApprove is forced on, so the user cannot change
            ' that option while approvals are active.
            grpPRO.Enabled = False
            optAPPRApprove.Checked = True
        Else
            chkPOApprovalDocLimit.Enabled = False
            chkPOApprovalVenLimit.Enabled = False
            chkTrackBudgetsonPurchaseRequisitions.Enabled = False

            chkPOApprovalDocLimit.CheckState = CheckState.Unchecked
            chkPOApprovalVenLimit.CheckState = CheckState.Unchecked
            chkTrackBudgetsonPurchaseRequisitions.CheckState = CheckState.Unchecked

            ' The limits are zeroed so values from when approvals were on do not remain after they
            ' are switched off.
            numDocLimit.Value = 0
            numVendorLimit.Value = 0
            grpPRO.Enabled = True
            ' When neither approve option is selected, the PO option becomes the default. This
            ' keeps exactly one choice selected in the re-enabled group.
            If optAPPOApprove.Checked = False And optAPPRApprove.Checked = False Then
                optAPPOApprove.Checked = True
            End If

        End If
    End Sub

#End Region

#Region "Item Request Approvals"

    ''' <summary>
    ''' Same pattern as the PO approvals, for item requests with a document limit and an employee
    ''' limit.
    ''' </summary>
    Private Sub chkIRApprovals_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIRApprovals.CheckedChanged
        If chkIRApprovals.CheckState = CheckState.Checked Then
            chkIRApprovalDocLimit.Enabled = True
            chkIRApprovalEmpLimit.Enabled = True

            chkIRApprovalDocLimit.CheckState = CheckState.Checked
            chkIRApprovalEmpLimit.CheckState = CheckState.Checked

        Else
            chkIRApprovalDocLimit.Enabled = False
            chkIRApprovalEmpLimit.Enabled = False

            chkIRApprovalDocLimit.CheckState = CheckState.Unchecked
            chkIRApprovalEmpLimit.CheckState = CheckState.Unchecked

            numIRDocLimit.Value = 0
            numIREmpLimit.Value = 0
        End If
        ' The limit handlers are called directly because setting CheckState to a value it already
        ' has raises no event. These calls keep numIRDocLimit and numIREmpLimit in step either
        ' way.
        chkIRApprovalDocLimit_CheckedChanged(Nothing, Nothing)
        chkIRApprovalEmpLimit_CheckedChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' numIRDocLimit is editable only while its checkbox is fully checked; Indeterminate counts as
    ''' unchecked. The three similar handlers below follow the same rule.
    ''' </summary>
    Private Sub chkIRApprovalDocLimit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIRApprovalDocLimit.CheckedChanged
        If chkIRApprovalDocLimit.CheckState = CheckState.Checked Then
            numIRDocLimit.Enabled = True
        Else
            numIRDocLimit.Enabled = False
        End If
    End Sub

    Private Sub chkIRApprovalEmpLimit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkIRApprovalEmpLimit.CheckedChanged
        If chkIRApprovalEmpLimit.CheckState = CheckState.Checked Then
            numIREmpLimit.Enabled = True
        Else
            numIREmpLimit.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' This is raised by the CheckState changes in chkPOApprovals_CheckedChanged as well as by the
    ''' user.
    ''' </summary>
    Private Sub chkPOApprovalDocLimit_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPOApprovalDocLimit.CheckedChanged
        If chkPOApprovalDocLimit.CheckState = CheckState.Checked Then
            numDocLimit.Enabled = True
        Else
            numDocLimit.Enabled = False
        End If
    End Sub

    Private Sub chkPOApprovalVenLimit_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkPOApprovalVenLimit.CheckedChanged
        If chkPOApprovalVenLimit.CheckState = CheckState.Checked Then
            numVendorLimit.Enabled = True
        Else
            numVendorLimit.Enabled = False
        End If
    End Sub

#End Region

#Region "Purchase Prices"

    ''' <summary>
    ''' Unchecking zeroes the threshold as well as disabling it, so a hidden value cannot stay in
    ''' effect.
    ''' </summary>
    Private Sub chkWarnPurchaseOver_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWarnPurchaseOver.CheckedChanged
        If chkWarnPurchaseOver.Checked = True Then
            numWarnPurchaseOver.Enabled = True
        Else
            numWarnPurchaseOver.Enabled = False
            numWarnPurchaseOver.Value = 0
        End If
    End Sub

    ''' <summary>
    ''' The warning option only applies while cost variance is tracked. Unchecking cascades: the
    ''' warning is cleared, and its number is disabled and zeroed.
    ''' </summary>
    Private Sub chkPurchaseCostVariance_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPurchaseCostVariance.CheckedChanged
        If chkPurchaseCostVariance.Checked = True Then
            chkWarnPurchaseOver.Enabled = True
        Else
            chkWarnPurchaseOver.Enabled = False
            ' If the warning was checked, clearing it raises chkWarnPurchaseOver_CheckedChanged.
            ' The next two lines also cover the case where it was already clear and no event
            ' fires.
            chkWarnPurchaseOver.Checked = False
            numWarnPurchaseOver.Enabled = False
            numWarnPurchaseOver.Value = 0
        End If
    End Sub

#End Region

#Region "Accounts Receivable"

    ''' <summary>
    ''' The receivables numeric boxes select their whole value on entry, the same as the payables
    ''' ones above.
    ''' </summary>
    Private Sub nudR1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudR1.Enter
        nudR1.Select(0, 1000)
    End Sub

    Private Sub nudR2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudR2.Enter
        nudR2.Select(0, 1000)
    End Sub

    Private Sub nudR3_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudR3.Enter
        nudR3.Select(0, 1000)
    End Sub

    Private Sub nudRecReq_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudRecReq.Enter
        nudRecReq.Select(0, 1000)
    End Sub

    Private Sub nudAPR_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudAPR.Enter
        nudAPR.Select(0, 1000)
    End Sub

    Private Sub nudQSPct_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudQSPct.Enter
        nudQSPct.Select(0, 1000)
    End Sub

#End Region

#Region "Credit Control"

    ''' <summary>
    ''' Only the enabled state follows the checkbox; the credit limit value is kept when credit
    ''' control is turned off.
    ''' </summary>
    Private Sub chkUseCredControl_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseCredControl.CheckedChanged
        nudCreditLimit.Enabled = chkUseCredControl.Checked
    End Sub

    Private Sub nudCreditLimit_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudCreditLimit.Enter
        nudCreditLimit.Select(0, 1000)
    End Sub

    Private Sub nudCreditBlockSI_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudCreditBlockSI.Enter
        nudCreditBlockSI.Select(0, 1000)
    End Sub

    Private Sub nudCreditBlockSO_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudCreditBlockSO.Enter
        nudCreditBlockSO.Select(0, 1000)
    End Sub

    ''' <summary>
    ''' All three options share this handler. It runs for the option that is cleared and for the one
    ''' that is checked, but the result depends only on the Allow option, so running it twice gives
    ''' the same state.
    ''' </summary>
    Private Sub optAROverdueInvoices_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAROverdueInvoicesAllow.CheckedChanged, optAROverdueInvoicesWarn.CheckedChanged, optAROverdueInvoicesBlock.CheckedChanged
        If optAROverdueInvoicesAllow.Checked = True Then
            nudCreditBlockSI.Value = 0
            nudCreditBlockSI.Enabled = False
        Else
            nudCreditBlockSI.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The Allow option here is also handled by optAROverdueOrdersAllow_CheckedChanged. The two
    ''' handlers change different controls, so the order in which they run does not matter.
    ''' </summary>
    Private Sub optAROverdueOrders_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAROverdueOrdersAllow.CheckedChanged, optAROverdueOrdersWarn.CheckedChanged, optAROverdueOrdersBlock.CheckedChanged
        If optAROverdueOrdersAllow.Checked = True Then
            nudCreditBlockSO.Value = 0
            nudCreditBlockSO.Enabled = False
        Else
            nudCreditBlockSO.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Same count guard as in payables: a warning or error choice reverts to Allow when there are
    ''' no authorization reason codes.
    ''' </summary>
    Private Sub optARAuthRCBlank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optARAuthRCBlankError.Click, optARAuthRCBlankWarning.Click
        Dim iReasonCodeCount As Int32 = FetchAuthReasonCount()
        If iReasonCodeCount > 0 Then Exit Sub
        MessageBox.Show("Authorization Reason Codes Need To Be Setup Before This Option Can Be Selected!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        optARAuthRCBlankAllow.Checked = True
    End Sub

    ''' <summary>
    ''' Reverts to Allow when the department count is zero.
    ''' </summary>
    Private Sub optARDeptBlank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optARDeptBlankError.Click, optARDeptBlankWarning.Click
        Dim iDepartment As Int32 = FetchDepartmentCount()
        If iDepartment > 0 Then Exit Sub
        MessageBox.Show("Departments Need To Be Setup Before This Option Can Be Selected!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        optARDeptBlankAllow.Checked = True
    End Sub

    ''' <summary>
    ''' Uses the department count as well, here for the optGLRPJDeptBlank options.
    ''' </summary>
    Private Sub optGLRPJDeptBlank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optGLRPJDeptBlankError.Click, optGLRPJDeptBlankWarning.Click
        Dim iDepartment As Int32 = FetchDepartmentCount()
        If iDepartment > 0 Then Exit Sub
        MessageBox.Show("Departments Need To Be Setup Before This Option Can Be Selected!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        optGLRPJDeptBlankAllow.Checked = True
    End Sub

    ''' <summary>
    ''' A warning or error for a blank salesperson requires at least one salesperson; otherwise
    ''' Allow is restored.
    ''' </summary>
    Private Sub optSPBlank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSPBlankError.Click, optSPBlankWarning.Click
        Dim iSalesPerson As Int32 = FetchSalesPersonCount()
        If iSalesPerson > 0 Then Exit Sub
        MessageBox.Show("Sales Persons Need To Be Setup Before This Option Can Be Selected!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        optSPBlankAllow.Checked = True
    End Sub

    ''' <summary>
    ''' Credit note reason codes come from their own count, FetchCNReasonCount, not the
    ''' authorization reason count.
    ''' </summary>
    Private Sub optCNBlank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCNBlankError.Click, optCNBlankWarning.Click
        Dim iCNReasonCodeCount As Int32 = FetchCNReasonCount()
        If iCNReasonCodeCount > 0 Then Exit Sub
        MessageBox.Show("Credit Note Reason Codes Need To Be Setup Before This Option Can Be Selected!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        optCNBlankAllow.Checked = True
    End Sub

#End Region

#Region "Receipt Codes"

    ''' <summary>
    ''' Mirrors PayCodeConvention_Changed for receipt codes, using the Rec controls and their own
    ''' tooltip.
    ''' </summary>
    Private Sub RecCodeConvention_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles optRecCodeConSystemGenerated.CheckedChanged, optRecCodeConManual.CheckedChanged
        'Receive codes
        ttRecMaxValues.RemoveAll()
        ' Reached when the manual or system-generated option is cleared and free format is the one
        ' now checked.
        If optRecCodeConFreeFormat.Checked = True Then
            cboRecCodeConSeg1CharType.Enabled = False
            nudRecCodeConSeg1CharCount.Value = 0
            nudRecCodeConSeg1CharCount.Enabled = False
            cboRecCodeConSeg2CharType.Enabled = False
            nudRecCodeConSeg2CharCount.Value = 0
            nudRecCodeConSeg2CharCount.Enabled = False
        ElseIf optRecCodeConSystemGenerated.Checked = True Then
            cboRecCodeConSeg1CharType.Enabled = True
            cboRecCodeConSeg1CharType.SelectedIndex = 0
            nudRecCodeConSeg1CharCount.Enabled = True
            ' As with pay codes, a count above 4 is clamped to 4 when this maximum is applied.
            nudRecCodeConSeg1CharCount.Maximum = 4
            ttRecMaxValues.SetToolTip(nudRecCodeConSeg1CharCount, "Maximum Value: 4")
            cboRecCodeConSeg2CharType.Enabled = False
            cboRecCodeConSeg2CharType.SelectedIndex = 1
            nudRecCodeConSeg2CharCount.Enabled = True
            nudRecCodeConSeg2CharCount.Maximum = 4
            ttRecMaxValues.SetToolTip(nudRecCodeConSeg2CharCount, "Maximum Value: 4")
        Else
            cboRecCodeConSeg1CharType.Enabled = True
            nudRecCodeConSeg1CharCount.Enabled = True
            nudRecCodeConSeg1CharCount.Maximum = 999
            cboRecCodeConSeg2CharType.Enabled = True
            nudRecCodeConSeg2CharCount.Enabled = True
            nudRecCodeConSeg2CharCount.Maximum = 999
        End If
    End Sub

    ''' <summary>
    ''' Keeps the two receipt segment types opposite while in system-generated mode (0 pairs with 1,
    ''' any other index with 0).
    ''' </summary>
    Private Sub cboRecCodeConSeg1CharType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRecCodeConSeg1CharType.SelectedIndexChanged
        If optRecCodeConSystemGenerated.Checked = True Then
            If cboRecCodeConSeg1CharType.SelectedIndex = 0 Then
                cboRecCodeConSeg2CharType.SelectedIndex = 1
            Else
                cboRecCodeConSeg2CharType.SelectedIndex = 0
            End If
        End If
    End Sub

#End Region

#Region "Delivery Advice"
    ''' <summary>
    ''' Checking the box outside form loading counts the accounts with bitLinkDelAdvice = 1. When
    ''' there are none it sets blnLaunchLinkAcc; unchecking always clears that flag.
    ''' </summary>
    Private Sub chkARDelAdvSO_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkARDelAdvSO.CheckedChanged
        If chkARDelAdvSO.Checked Then
            ' The check is skipped while the form is loading, so restoring a saved checked state
            ' does not set blnLaunchLinkAcc.
            If blnLoadingForm = False Then
                With cn
                    Try
                        ' cn is opened only if it is not already open, and it is closed in Finally
                        ' whatever the outcome.
                        If .State <> ConnectionState.Open Then .Open()
                        ' COUNT returns 0 rather than no row when no accounts match, so CInt
                        ' always receives a number.
                        Dim cmdCheckDelAccCount As New SqlClient.SqlCommand("SELECT COUNT(intGLNumber) FROM tblAccounts WHERE bitLinkDelAdvice = 1", cn)
                        Dim intCount As Int32 = CInt(cmdCheckDelAccCount.ExecuteScalar)

                        ' A count of 3 leaves the flag as it was; only a count of 0 sets it. The
                        ' flag is never cleared on this path.
                        If intCount = 0 Then
                            blnLaunchLinkAcc = True
                        End If

                    Catch ex As Exception
                        ' On a query or connection error the flag is left unchanged and the
                        ' checkbox stays checked.
                        ErrorDialog.Show(ex, Me, False)
                    Finally
                        Try
                            If Not .State = ConnectionState.Closed Then .Close()
                        Catch
                        End Try
                    End Try
                End With
            End If
        Else
            blnLaunchLinkAcc = False
        End If
    End Sub

    ''' <summary>
    ''' The project option cannot stay checked unless PL_DAFromSO is True.
    ''' </summary>
    Private Sub chkProjectDelAdvice_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkProjectDelAdvice.CheckedChanged
        If chkProjectDelAdvice.Checked And PL_DAFromSO = False Then
            ' Unchecking here raises this handler again, but Checked is now False, so it does not
            ' recurse further.
            chkProjectDelAdvice.Checked = False
        End If
    End Sub

#End Region

#Region "Code Sales"

    ''' <summary>
    ''' When overdue orders are allowed, the convert option is unchecked and disabled. For warn or
    ''' block it is enabled again with its previous state kept.
    ''' </summary>
    Private Sub optAROverdueOrdersAllow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAROverdueOrdersAllow.CheckedChanged
        If optAROverdueOrdersAllow.Checked = True Then
            ' Not of a True value, so this always writes False.
            chkAROverueOrdersConvertSQ.Checked = Not optAROverdueOrdersAllow.Checked
        End If
        chkAROverueOrdersConvertSQ.Enabled = Not optAROverdueOrdersAllow.Checked
    End Sub

    ''' <summary>
    ''' Same rule for the over-credit convert option. optAROverCredit_CheckedChanged also runs on
    ''' this event.
    ''' </summary>
    Private Sub optAROverCreditAllow_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAROverCreditAllow.CheckedChanged
        If optAROverCreditAllow.Checked = True Then
            chkAROverCreditConvertSQ.Checked = Not optAROverCreditAllow.Checked
        End If
        chkAROverCreditConvertSQ.Enabled = Not optAROverCreditAllow.Checked
    End Sub

    ''' <summary>
    ''' The minimum value is editable only while the request option is checked; its value is kept
    ''' otherwise.
    ''' </summary>
    Private Sub chkARRequestVAT_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkARRequestVAT.CheckedChanged
        nudARMinValueForVAT.Enabled = chkARRequestVAT.Checked
    End Sub

#End Region

#Region "Delivery Advice Price Methods"

    ''' <summary>
    ''' Choosing moving average cost or highest enables the location group. The two options in
    ''' optGP2_CheckedChanged disable it.
    ''' </summary>
    Private Sub optGP1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optGPMoveAvgCost.CheckedChanged, optGPHighest.CheckedChanged
        gbxGPLocation.Enabled = True
    End Sub

    Private Sub optGP2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optGPStanCost.CheckedChanged, optGPLPP.CheckedChanged
        gbxGPLocation.Enabled = False
    End Sub

#End Region

#Region "Over Credit Limit"

    ''' <summary>
    ''' Allow zeroes and disables the over-credit-limit number for invoices. Warn or block
    ''' re-enables it without changing its value.
    ''' </summary>
    Private Sub optAROverCreditLimit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAROverCreditLimitAllow.CheckedChanged, optAROverCreditLimitWarn.CheckedChanged, optAROverCreditLimitBlock.CheckedChanged
        If optAROverCreditLimitAllow.Checked = True Then
            nudAROverCreditLimitSI.Value = 0
            nudAROverCreditLimitSI.Enabled = False
        Else
            nudAROverCreditLimitSI.Enabled = True
        End If
    End Sub

    Private Sub nudAROverCreditLimitSI_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudAROverCreditLimitSI.Enter
        nudAROverCreditLimitSI.Select(0, 1000)
    End Sub

    ''' <summary>
    ''' Same rule for the sales order number, driven by the optAROverCredit options.
    ''' </summary>
    Private Sub optAROverCredit_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAROverCreditAllow.CheckedChanged, optAROverCreditWarn.CheckedChanged, optAROverCreditBlock.CheckedChanged
        If optAROverCreditAllow.Checked = True Then
            nudAROverCreditLimitSO.Value = 0
            nudAROverCreditLimitSO.Enabled = False
        Else
            nudAROverCreditLimitSO.Enabled = True
        End If
    End Sub

    Private Sub nudAROverCreditLimitSO_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudAROverCreditLimitSO.Enter
        nudAROverCreditLimitSO.Select(0, 1000)
    End Sub

#End Region

#Region "Negative Stock"

    ''' <summary>
    ''' The two valuation options are only editable while negative inventory is allowed.
    ''' </summary>
    Private Sub chkNegInventory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkNegInventory.CheckedChanged
        optNegInvZero.Enabled = chkNegInventory.Checked
        optNegInvLastRecCost.Enabled = chkNegInventory.Checked
        ' Turning negative inventory off resets the valuation option to zero.
        If chkNegInventory.Checked = False Then optNegInvZero.Checked = True
    End Sub

    ''' <summary>
    ''' Shown modelessly, so this options form stays usable while the list is open.
    ''' </summary>
    Private Sub cmdNegStockItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNegStockItems.Click
        Dim frm As New frmNegativeStockItems
        frm.Show()
    End Sub

#End Region

#Region "Processing & Doc Level"

    ''' <summary>
    ''' Unchecking zeroes the factor but leaves the box enabled.
    ''' </summary>
    Private Sub chkActivateProcessingDocCL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkActivateProcessingDocCL.CheckedChanged
        If chkActivateProcessingDocCL.Checked = False Then nudFactorCL.Value = 0
    End Sub

#End Region

#Region "Warehouse"

    ''' <summary>
    ''' Writes to PL_AutoIssuePT at the moment the box changes, including any change made while the
    ''' form is being filled.
    ''' </summary>
    Private Sub chkWHAutoIssuePT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWHAutoIssuePT.CheckedChanged
        PL_AutoIssuePT = chkWHAutoIssuePT.Checked
    End Sub

    ''' <summary>
    ''' Like PL_AutoIssuePT, this value is updated as soon as the box changes.
    ''' </summary>
    Private Sub chkWHAutoPrintPT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkWHAutoPrintPT.CheckedChanged
        PL_AutoPrintPT = chkWHAutoPrintPT.Checked
    End Sub

#End Region

#Region "Manufacture Import Scale"

    ''' <summary>
    ''' The browse button follows the checkbox; unchecking also clears the chosen folder.
    ''' </summary>
    Private Sub chkMFActivateScale_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMFActivateScale.CheckedChanged
        cmdMFImportFolder.Enabled = chkMFActivateScale.Checked
        If chkMFActivateScale.Checked = False Then
            txtMFImportFolder.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Only an OK from the folder dialog replaces the path, and any exception while showing it
    ''' clears the path.
    ''' </summary>
    Private Sub cmdMFImportFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMFImportFolder.Click
        Try
            If fbdImportScale.ShowDialog(Me) = DialogResult.OK Then
                txtMFImportFolder.Text = fbdImportScale.SelectedPath
            End If
        Catch
            txtMFImportFolder.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' Manufacturing warning or error choices need authorization reason codes, the same as the
    ''' payables and receivables options.
    ''' </summary>
    Private Sub optManAuthRCBlank_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optManAuthRCBlankWarning.Click, optManAuthRCBlankError.Click
        Dim iReasonCodeCount As Int32 = FetchAuthReasonCount()
        If iReasonCodeCount > 0 Then Exit Sub
        MessageBox.Show("Authorization Reason Codes Need To Be Setup Before This Option Can Be Selected!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        optManAuthRCBlankAllow.Checked = True
    End Sub

#End Region

#Region "Promptek"

    ''' <summary>
    ''' Checking enables the FTP, code and numeric fields and the bag size grid. Unchecking disables
    ''' them and also clears the text fields.
    ''' </summary>
    Private Sub chkActivatePromptek_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkActivatePromptek.CheckedChanged
        If chkActivatePromptek.Checked = True Then
            btnPromptekLocation.Enabled = True
            txtCompCode.Enabled = True
            txtPalladiumFTPPassword.Enabled = True
            txtPalladiumFTPPath.Enabled = True
            txtPalladiumFTPUserID.Enabled = True
            txtPromtekFTPPassword.Enabled = True
            txtPromtekFTPPath.Enabled = True
            txtPromtekFTPUserId.Enabled = True
            nudInventoryServices.Enabled = True
            nudInventoryTransfers.Enabled = True
            nudProcessJobs.Enabled = True
            flxBagSizes.Enabled = True
        Else
            btnPromptekLocation.Enabled = False
            txtCompCode.Enabled = False
            txtPalladiumFTPPassword.Enabled = False
            txtPalladiumFTPPath.Enabled = False
            txtPalladiumFTPUserID.Enabled = False
            txtPromtekFTPPassword.Enabled = False
            txtPromtekFTPPath.Enabled = False
            txtPromtekFTPUserId.Enabled = False
            nudInventoryServices.Enabled = False
            nudInventoryTransfers.Enabled = False
            nudProcessJobs.Enabled = False
            ' The two location boxes are only cleared here; their enabled state is never changed
            ' in this handler.
            txtPrompLocation.Text = String.Empty
            txtbinlocation.Text = String.Empty
            txtCompCode.Text = String.Empty
            txtPalladiumFTPPath.Text = String.Empty
            txtPalladiumFTPUserID.Text = String.Empty
            txtPalladiumFTPPassword.Text = String.Empty
            txtPromtekFTPPath.Text = String.Empty
            txtPromtekFTPUserId.Text = String.Empty
            txtPromtekFTPPassword.Text = String.Empty
            flxBagSizes.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Does nothing unless chkActivatePromptek is checked. It checks the required boxes in a fixed
    ''' order, and the first empty one stops validation with an InvalidUserOperationException that
    ''' the caller must catch.
    ''' </summary>
    Private Sub ValidationforPromptek()
        If chkActivatePromptek.Checked = True Then
            ' String.IsNullOrEmpty is the test that decides; only an empty box fails, so one
            ' containing just spaces passes.
            If (Len(Me.txtPrompLocation.Text) < 0) Or String.IsNullOrEmpty(txtPrompLocation.Text) Then
                ' Before throwing, TabPage21 is selected and the empty box receives focus so the
                ' user lands on the field named in the message.
                ta.SelectedTab = TabPage21
                Me.ActiveControl = txtPrompLocation
                Throw New InvalidUserOperationException("Enter Promtek Location")
            End If

            If (Len(Me.txtbinlocation.Text) < 0) Or String.IsNullOrEmpty(txtbinlocation.Text) Then
                ta.SelectedTab = TabPage21
                Me.ActiveControl = txtbinlocation
                Throw New InvalidUserOperationException("Enter Promtek Bin Location")
            End If

            If (Len(Me.txtCompCode.Text) < 0) Or String.IsNullOrEmpty(txtCompCode.Text) Then
                ta.SelectedTab = TabPage21
                Me.ActiveControl = txtCompCode
                Throw New InvalidUserOperationException("Enter Company code")
            End If

            If (Len(Me.txtPalladiumFTPPath.Text) < 0) Or String.IsNullOrEmpty(txtPalladiumFTPPath.Text) Then
                ta.SelectedTab = TabPage21
                Me.ActiveControl = txtPalladiumFTPPath
                Throw New InvalidUserOperationException("Enter Palladium FTP Path")
            End If

            If (Len(Me.txtPalladiumFTPUserID.Text) < 0) Or String.IsNullOrEmpty(txtPalladiumFTPUserID.Text) Then
                ta.SelectedTab = TabPage21
                Me.ActiveControl = txtPalladiumFTPUserID
                Throw New InvalidUserOperationException("Enter Palladium FTP User ID")
            End If

            If (Len(Me.txtPalladiumFTPPassword.Text) < 0) Or String.IsNullOrEmpty(txtPalladiumFTPPassword.Text) Then
                ta.SelectedTab = TabPage21
                Me.ActiveControl = txtPalladiumFTPPassword
                Throw New InvalidUserOperationException("Enter Palladium FTP Password")
            End If

            If (Len(Me.txtPromtekFTPPath.Text) < 0) Or String.IsNullOrEmpty(txtPromtekFTPPath.Text) Then
                ta.SelectedTab = TabPage21
                Me.ActiveControl = txtPromtekFTPPath
                Throw New InvalidUserOperationException("Enter Promtek FTP Path")
            End If

            If (Len(Me.txtPromtekFTPUserId.Text) < 0) Or String.IsNullOrEmpty(txtPromtekFTPUserId.Text) Then
                ta.SelectedTab = TabPage21
                Me.ActiveControl = txtPromtekFTPUserId
                Throw New InvalidUserOperationException("Enter Promtek FTP User ID")
            End If

            If (Len(Me.txtPromtekFTPPassword.Text) < 0) Or String.IsNullOrEmpty(txtPromtekFTPPassword.Text) Then
                ta.SelectedTab = TabPage21
                Me.ActiveControl = txtPromtekFTPPassword
                Throw New InvalidUserOperationException("Enter Promtek FTP Password")
            End If
        End If
    End Sub

    ''' <summary>
    ''' The inventory numeric boxes select their whole value on entry, like the other numeric
    ''' fields.
    ''' </summary>
    Private Sub nudInventoryServices_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudInventoryServices.Enter
        nudInventoryServices.Select(0, 1000)
    End Sub

    Private Sub nudInventoryTransfers_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudInventoryTransfers.Enter
        nudInventoryTransfers.Select(0, 1000)
    End Sub

#End Region

End Class
End Namespace
