' Keeps the customer form's dependent controls consistent as the user edits combos, checkboxes and
' numeric fields, and calls GoodToGo after most selection changes. Several handlers open pickers
' modally (categories, profit centres, accounts, tax definitions) and copy the picked values back
' into text boxes or lists. The tax-exemption pickers are filled by querying tblTaxDef over the
' shared connection mSystemVariables.cn, leaving out names already in the target list. Sales
' history rows are added to and removed from lvwSalesHistory, with CalcTotals rerun after each
' change. The file tab sends add, extract, eject, delete and drag-drop through AddFile,
' ExtractFile, DeleteFile and RefreshFiles, after first requiring a password whenever
' btnFEncryption is checked.
Imports System.IO
Imports NorreLio.Palladium.Common.Settings.mEnums
Imports NorreLio.Palladium.DAL
Imports Palladium.Common.Helpers
Imports NorreLio.Palladium.Common.Settings


Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmCustomer
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Removes only the first selected location; any other selected items stay in the list.
    ''' Exceptions are reported through ErrorDialog instead of being raised to the caller.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        ' Needed because SelectedItems.Item(0) below would fail on an empty selection.
        If Me.lvwLocations.SelectedItems.Count = 0 Then Exit Sub

        Try

            With Me.lvwLocations

                .Items.RemoveAt(.SelectedItems.Item(0).Index)

            End With

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Activating a location (double-click or Enter) reuses the Edit button's Click handler, so
    ''' both paths behave the same way.
    ''' </summary>
    Private Sub lvwLocations_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwLocations.ItemActivate

        Me.btnEdit.PerformClick()

    End Sub

    Private Sub lvwLocations_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwLocations.KeyDown

        ' The Delete key acts only while btnDelete is enabled, so keyboard removal follows the
        ' same enablement as the button. The user must confirm, and then the button's own Click
        ' handler does the removal.
        If e.KeyCode = Keys.Delete And Me.btnDelete.Enabled = True Then

            If Me.lvwLocations.SelectedItems.Count = 0 Then Exit Sub

            If MessageBox.Show("Are you sure you want to remove this item?", _
                                Application.ProductName, MessageBoxButtons.YesNo, _
                                MessageBoxIcon.Question) = DialogResult.No Then Exit Sub
            Me.btnDelete.PerformClick()

        End If

    End Sub

    ''' <summary>
    ''' When the chosen term is one of lstCODTermNames, the tender type is forced to the item whose
    ''' text is exactly "Cash". If no such item exists, FindStringExact returns -1 and the tender
    ''' type selection is cleared. A changed index also raises cboTenderTypes_SelectedIndexChanged,
    ''' which runs its own check.
    ''' </summary>
    Private Sub cboTerms_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTerms.SelectedIndexChanged

        ' A Nothing or empty lstCODTermNames skips the forced change and goes straight to
        ' GoodToGo.
        If Not IsNothing(Me.lstCODTermNames) Then

            If Me.lstCODTermNames.Count > 0 Then
                If Me.lstCODTermNames.Contains(Me.cboTerms.Text) Then

                    'Set the tender type code of the Customer to Cash
                    Me.cboTenderTypes.SelectedIndex = Me.cboTenderTypes.FindStringExact("Cash")

                End If
            End If

        End If

        Call GoodToGo()

    End Sub

    Private Sub cboDepartment_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDepartment.SelectedIndexChanged

        Call GoodToGo()

    End Sub

    ''' <summary>
    ''' cboCurrency and cboCurrencyCodes are kept parallel by index. Picking index 2 in cboCurrency
    ''' selects index 2 in cboCurrencyCodes, whose text is then compared with the home currency code
    ''' below.
    ''' </summary>
    Private Sub cboCurrency_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCurrency.SelectedIndexChanged

        'Always Keep Currencies In Sync
        Me.cboCurrencyCodes.SelectedIndex = Me.cboCurrency.SelectedIndex

        ' With multicurrency on, a selected code that differs from the home code always shows the
        ' foreign-amount controls. A matching code hides them only when history is on. With
        ' multicurrency off, they are hidden only when history is on, and otherwise left as they
        ' are. vbTextCompare ignores case, so "usd" and "USD" count as the home currency.
        If mSystemVariables.PL_MulticurrencyEnabled = True Then

            With Me

                'Foreign Maybe
                If StrComp(cboCurrencyCodes.Text, mSystemVariables.PL_HomeCurrencyCode, vbTextCompare) <> 0 Then
                    'Yes Foreign

                    'Regardless of History
                    .lblForeign.Visible = True
                    ' The visibility of nudHistoryAmountF decides later, in cmdAddHistory_Click,
                    ' whether a foreign amount is required and whether a fourth column is written
                    ' for each history row.
                    .nudHistoryAmountF.Visible = True
                    .lblTotalF.Visible = True

                Else

                    If mSystemVariables.PL_HistoryOn = True Then
                        'No, not foreign
                        'Yes - Multicurrency - History Enabled
                        .lblForeign.Visible = False
                        .nudHistoryAmountF.Visible = False
                        .lblTotalF.Visible = False
                    End If

                End If

            End With

        Else

            'No - Multicurrency
            If mSystemVariables.PL_HistoryOn = True Then
                'Yes - History Enabled
                With Me
                    .lblForeign.Visible = False
                    .nudHistoryAmountF.Visible = False
                    .lblTotalF.Visible = False
                End With
            End If

        End If

        Call GoodToGo()

    End Sub

    Private Sub cboPricelist_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPricelist.SelectedIndexChanged

        Call GoodToGo()

    End Sub

    Private Sub cboCategory_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCategory.SelectedIndexChanged

        Call GoodToGo()

    End Sub

    Private Sub cboInvDocForm_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboInvDocForm.SelectedIndexChanged

        Call GoodToGo()

    End Sub

    Private Sub cboOrdDocForm_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboOrdDocForm.SelectedIndexChanged

        Call GoodToGo()

    End Sub

    ''' <summary>
    ''' An account tender type combined with a COD term is rejected with a message and reset to
    ''' "Cash". That reassignment raises this handler again. The nested run warns again only if
    ''' "Cash" is itself an account tender type. GoodToGo runs for both the nested and the outer
    ''' call.
    ''' </summary>
    Private Sub cboTenderTypes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTenderTypes.SelectedIndexChanged

        If Not IsNothing(Me.lstAccountTenderTypes) Then

            If Me.lstAccountTenderTypes.Count > 0 Then
                If Me.lstAccountTenderTypes.Contains(Me.cboTenderTypes.Text) Then

                    'Account Tender Types Cannot Be Used With COD Terms
                    If Me.lstCODTermNames.Contains(Me.cboTerms.Text) = True Then

                        'Display Warning Message
                        MessageBox.Show("Account Tender Types Cannot Be Used With COD Terms", _
                                        Application.ProductName, MessageBoxButtons.OK, _
                                        MessageBoxIcon.Information)

                        'Set the tender type code of the Customer to Cash
                        Me.cboTenderTypes.SelectedIndex = Me.cboTenderTypes.FindStringExact("Cash")

                    End If

                End If
            End If

        End If

        Call GoodToGo()

    End Sub

    ''' <summary>
    ''' Single handler shared by three combos whose only reaction is to call GoodToGo.
    ''' </summary>
    Private Sub cbo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles cboSalesPerson.SelectedIndexChanged, _
            cboMatrixType.SelectedIndexChanged, _
            cboContractPricing.SelectedIndexChanged

        Call GoodToGo()

    End Sub

    ''' <summary>
    ''' The credit limit, override and expiry date are editable only while credit control is ticked.
    ''' </summary>
    Private Sub chkUseCredControl_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkUseCredControl.CheckedChanged

        Me.nudCreditLimit.Enabled = Me.chkUseCredControl.Checked
        Me.nudCreditLimitOverride.Enabled = Me.chkUseCredControl.Checked
        Me.dtpLimitOverrideExpiryDate.Enabled = Me.chkUseCredControl.Checked

        ' Unticking resets the override to 0 and the expiry to the same minimum date that
        ' dtpLimitOverrideExpiryDate_ValueChanged enforces. Setting the date raises that handler,
        ' which accepts it because it equals the minimum.
        If Me.chkUseCredControl.Checked = False Then

            Me.nudCreditLimitOverride.Value = 0
            ' The minimum date is the later of today and the session date. If the session date is
            ' two days ahead of today, the session date is used.
            Me.dtpLimitOverrideExpiryDate.Value = If(Date.Today < mSysVariables.dteSessionDate, mSysVariables.dteSessionDate, Date.Today)

        End If

    End Sub

    ''' <summary>
    ''' Shows the category maintenance dialog modally, then rebuilds cboCategory from the dialog's
    ''' list, keeping only items whose ImageIndex is 0. It then reselects the previous category by
    ''' exact text.
    ''' </summary>
    Private Sub cmdCategory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCategory.Click

        Dim frmCustomerCat As New frmCustomerCats
        ' An empty string marks that nothing was selected, so the reselection after the rebuild is
        ' skipped.
        Dim strCurrCategory As String = ""

        If Me.cboCategory.SelectedIndex >= 0 Then strCurrCategory = Me.cboCategory.Text

        Call frmCustomerCat.ShowDialog(Me)

        'Rebuild the Categories dropdown list
        Me.cboCategory.Items.Clear()
        For Each lviCategory As ListViewItem In frmCustomerCat.lvwCategories.Items
            If lviCategory.ImageIndex = 0 Then Me.cboCategory.Items.Add(lviCategory.Text)
        Next

        ' If the old category is no longer listed, FindStringExact returns -1 and the combo ends
        ' up with no selection.
        If Len(strCurrCategory) > 0 Then Me.cboCategory.SelectedIndex = Me.cboCategory.FindStringExact(strCurrCategory)

        Call GoodToGo()

    End Sub

    ''' <summary>
    ''' Skipped while the form is loading and for new customers. Otherwise a date earlier than the
    ''' later of today and the session date is rejected and snapped back to that minimum.
    ''' </summary>
    Private Sub dtpLimitOverrideExpiryDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpLimitOverrideExpiryDate.ValueChanged

        If Me.blnLoadingForm = True Then Exit Sub
        If Me.blnIsNew = True Then Exit Sub

        Dim dteMinDate As Date = If(Date.Today < mSysVariables.dteSessionDate, mSysVariables.dteSessionDate, Date.Today)

        If Me.dtpLimitOverrideExpiryDate.Value < dteMinDate Then
            MessageBox.Show("The Temporary Credit Limit Expiry Date Cannot Be Earlier Than Today", _
                            Application.ProductName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            ' This reassignment raises ValueChanged again, but the new value equals the minimum,
            ' so no second message appears.
            Me.dtpLimitOverrideExpiryDate.Value = dteMinDate
        End If

    End Sub

    ''' <summary>
    ''' On leaving the field, a positive override below the normal limit asks the user to confirm.
    ''' With a limit of 5000, an override of 3000 prompts, while 0 (no override) or 6000 does not.
    ''' </summary>
    Private Sub nudCreditLimitOverride_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudCreditLimitOverride.Leave

        If Me.nudCreditLimitOverride.Value > 0 And Me.nudCreditLimitOverride.Value < Me.nudCreditLimit.Value Then

            If MessageBox.Show("The Temporary Limit Is Less Than The Original Credit Limit." & _
                                vbCrLf & vbCrLf & mSystemVariables.PL_MessageDisplay, _
                                Application.ProductName, _
                                MessageBoxButtons.YesNo, _
                                MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then

                'Reselect
                Me.nudCreditLimitOverride.Select(0, Me.nudCreditLimitOverride.Value.ToString("N2").Length)
                ' Answering No puts focus back in the field with its text highlighted. The
                ' selection length comes from the N2 text, so 3000 gives "3,000.00", which is 8
                ' characters.
                Me.nudCreditLimitOverride.Focus()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Select from position 0 with a length of 1000 covers the displayed value, so typing on entry
    ''' replaces it.
    ''' </summary>
    Private Sub nudCreditLimit_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudCreditLimit.Enter

        Me.nudCreditLimit.Select(0, 1000)

    End Sub

    Private Sub nudAPR_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudAPR.Enter

        Me.nudAPR.Select(0, 1000)

    End Sub

    ''' <summary>
    ''' Both option buttons share this handler, so a switch raises it twice. Each call reads only
    ''' optFixed, so both calls reach the same state. Fixed enables the percentage and locks the
    ''' matrix type to "DEFAULT". Matrix disables the percentage and zeroes it.
    ''' </summary>
    Private Sub optTradeDiscount_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles optFixed.CheckedChanged, optMatrixType.CheckedChanged

        Try
            'Fixed
            If Me.optFixed.Checked Then

                Me.nudTradeDiscPerc.Enabled = True
                Me.cboMatrixType.Enabled = False
                ' Without a "DEFAULT" item, FindStringExact returns -1 and the matrix type
                ' selection is cleared.
                Me.cboMatrixType.SelectedIndex = Me.cboMatrixType.FindStringExact("DEFAULT")

            Else
                'Matrix
                Me.nudTradeDiscPerc.Enabled = False
                Me.nudTradeDiscPerc.Value = 0
                Me.cboMatrixType.Enabled = True

            End If

            Call GoodToGo()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try

    End Sub

    Private Sub cmdProfitCenter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdProfitCenter.Click

        Try

            ' LoadTheForm must run before ShowDialog so that the centre tree is filled when the
            ' dialog opens.
            Dim frmCenter As New frmCentersPicker(False, True, "")

            frmCenter.LoadTheForm()
            If frmCenter.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
            ' If the user cancels or selects no node, the current profit centre is left unchanged.
            If frmCenter.trvCenters.SelectedNode Is Nothing Then Exit Sub

            ' The "- None -" node, compared case-insensitively, clears both the text and the Tag.
            ' Any other node stores its full tree path as text and the node's Tag in
            ' txtProfitCenter.Tag.
            If StrComp(frmCenter.trvCenters.SelectedNode.FullPath, "- None -", vbTextCompare) = 0 Then

                'Set to None
                Me.txtProfitCenter.Text = ""
                Me.txtProfitCenter.Tag = ""

            Else

                Me.txtProfitCenter.Text = frmCenter.trvCenters.SelectedNode.FullPath
                Me.txtProfitCenter.Tag = frmCenter.trvCenters.SelectedNode.Tag

            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' If the last ticked box is cleared, all three are ticked again, not just that one. Each
    ''' assignment re-raises this handler, but by then at least one box is ticked, so nothing more
    ''' changes.
    ''' </summary>
    Private Sub chkInvWorkflow_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInvWorkflowNew.CheckedChanged, chkInvWorkflowDA.CheckedChanged, chkInvWorkflowSO.CheckedChanged

        'Make Sure At Least One Is Checked
        If Me.chkInvWorkflowNew.Checked = False And Me.chkInvWorkflowDA.Checked = False And Me.chkInvWorkflowSO.Checked = False Then

            Me.chkInvWorkflowNew.Checked = True
            Me.chkInvWorkflowDA.Checked = True
            Me.chkInvWorkflowSO.Checked = True

        End If

    End Sub

    ''' <summary>
    ''' Reads bitEnableEnviron for the selected delivery method code into
    ''' blnEnvironIntegrationEnabled. An empty selection sets it to False. Skipped while the form is
    ''' loading.
    ''' </summary>
    Private Sub cboDeliveryMethod_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDeliveryMethod.SelectedIndexChanged

        If Me.blnLoadingForm = True Then Exit Sub

        ' Records whether the shared connection was already open, so that Finally closes only a
        ' connection this handler opened.
        Dim blnOpen As Boolean = False

        Try
            'Set Integration Enabled Flag
            If Me.cboDeliveryMethod.SelectedItem <> "" Then

                'We're Careful This Time
                If mSystemVariables.cn.State = ConnectionState.Open Then
                    blnOpen = True
                Else
                    'Open
                    mSystemVariables.cn.Open()
                End If

                'Get If Integrated
                Dim sqlComm As New SqlClient.SqlCommand("SELECT bitEnableEnviron FROM tblDeliveryMethods WHERE strDelMethodCode = @SQstrDelCode", mSystemVariables.cn)
                ' When no row matches the code, ExecuteScalar returns Nothing, which converts to
                ' False in the assignment below.
                sqlComm.Parameters.AddWithValue("@SQstrDelCode", Me.cboDeliveryMethod.SelectedItem)

                'Get If Integrated
                Me.blnEnvironIntegrationEnabled = sqlComm.ExecuteScalar

            Else
                Me.blnEnvironIntegrationEnabled = False
            End If

        Catch ex As Exception

            ' Finally still runs after this Exit Sub, so the connection is closed but GoodToGo is
            ' skipped.
            ErrorDialog.Show(ex, Me)
            Exit Sub

        Finally

            Try
                ' Any error while closing is swallowed, so cleanup cannot hide the outcome of the
                ' lookup.
                If blnOpen = False Then
                    If Not mSystemVariables.cn.State = ConnectionState.Closed Then
                        mSystemVariables.cn.Close()
                    End If
                End If
            Catch
            End Try

        End Try

        Call GoodToGo()

    End Sub

    Private Sub cmdFindARc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFindARc.Click

        ' The picker is limited to AcctToFind.Asset. On OK, the picked account/department string
        ' and description are copied; Cancel leaves both fields unchanged.
        Dim frmAccountPicker As New frmAccountPicker(frmAccountPicker.AcctToFind.Asset, False, False, "", "", PL_DepartmentReq.None, Date.MinValue, False, "", Nothing, False)

        If frmAccountPicker.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

        Me.txtAcctARc.Text = frmAccountPicker.strPickedAcctDeptString
        Me.txtDescARc.Text = frmAccountPicker.strPickedAccountDesc

    End Sub

    Private Sub cmdFindDepositc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFindDepositc.Click

        ' Same flow as cmdFindARc_Click, but the picker is limited to
        ' AcctToFind.AssetLiabilityNoBank.
        Dim frmAccountPicker As New frmAccountPicker(frmAccountPicker.AcctToFind.AssetLiabilityNoBank, False, False, "", "", PL_DepartmentReq.None, Date.MinValue, False, "", Nothing, False)

        If frmAccountPicker.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

        Me.txtAcctDepositc.Text = frmAccountPicker.strPickedAcctDeptString
        Me.txtDescDepositc.Text = frmAccountPicker.strPickedAccountDesc

    End Sub

    Private Sub cboTaxCode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTaxCode.SelectedIndexChanged

        Call GoodToGo()

    End Sub

    Private Sub cboWTTaxCode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboWTTaxCode.SelectedIndexChanged

        Call GoodToGo()

    End Sub

    Private Sub chkWithHoldTax_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkWithHoldTax.CheckedChanged

        ' Unticking disables the setup panel and clears the WT tax code and exemption list, so no
        ' stale withholding values remain.
        Me.pnlWithholdTaxSetup.Enabled = Me.chkWithHoldTax.Checked

        If Me.chkWithHoldTax.Checked = False Then

            Me.cboWTTaxCode.SelectedIndex = -1
            Me.lstWTExempt.Items.Clear()

        End If

        Call GoodToGo()

    End Sub

    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAdd.Click

        ' Fills the picker with every tax name from tblTaxDef not already in lstExempt, shows it,
        ' and adds the picked name. If lstExempt holds "VAT" and the rows are "vat" and "Levy",
        ' only "Levy" is offered, because the match ignores case.
        Dim frmTaxDefPicker As New frmTaxDefPicker()

        Try

            'Data Enviornment Connection Open
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' The Finally below closes the shared connection whether or not it was open before
            ' this handler ran.
            Dim sqlComm1 As New SqlClient.SqlCommand("SELECT strTaxName FROM tblTaxDef ORDER BY strTaxName", mSystemVariables.cn)

            Using sqlread As SqlClient.SqlDataReader = sqlComm1.ExecuteReader

                ' A name that matches any lstExempt entry is blanked, and the Len check then keeps
                ' it out of the picker.
                While sqlread.Read

                    'Transaction Type
                    Dim strTaxDefCode As String = sqlread.Item(0)

                    'Loop Through Selected Items In List
                    For cntI As Integer = 0 To Me.lstExempt.Items.Count - 1
                        'Compare
                        If StrComp(strTaxDefCode, Me.lstExempt.Items.Item(cntI), vbTextCompare) = 0 Then
                            'Delete
                            strTaxDefCode = ""
                            Exit For
                        End If
                    Next

                    'Anything Left?
                    If Len(strTaxDefCode) > 0 Then

                        'Add To ListView
                        frmTaxDefPicker.lvwTaxDef.Items.Add(CStr(sqlread.Item(0)))

                    End If

                End While

                sqlread.Close()

            End Using

        Catch ex As Exception
            ' On a query failure the picker is disposed and never shown.
            ErrorDialog.Show(ex, Me)
            frmTaxDefPicker.Dispose()
            Exit Sub
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

        ' Cancel disposes the picker and returns. On OK only the first selected tax name is added,
        ' even if several are selected.
        If frmTaxDefPicker.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then frmTaxDefPicker.Dispose() : Exit Sub

        Me.lstExempt.Items.Add(frmTaxDefPicker.lvwTaxDef.SelectedItems(0).Text)
        frmTaxDefPicker.Dispose()

    End Sub

    Private Sub cmdRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRemove.Click

        If Me.lstExempt.SelectedItems.Count = 0 Then Exit Sub
        ' RemoveAt on SelectedIndex removes only the first selected exemption.
        Me.lstExempt.Items.RemoveAt(Me.lstExempt.SelectedIndex)

    End Sub

    Private Sub cmdWTAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdWTAdd.Click

        ' Same flow as cmdAdd_Click, but it filters against and adds to lstWTExempt.
        Dim frmTaxDefPicker As New frmTaxDefPicker()

        Try

            'Data Enviornment Connection Open
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            Dim sqlComm1 As New SqlClient.SqlCommand("SELECT strTaxName FROM tblTaxDef ORDER BY strTaxName", mSystemVariables.cn)

            Using sqlread As SqlClient.SqlDataReader = sqlComm1.ExecuteReader

                While sqlread.Read

                    'Transaction Type
                    Dim strTaxDefCode As String = sqlread.Item(0)

                    'Loop Through Selected Items In List
                    For cntI As Integer = 0 To Me.lstWTExempt.Items.Count - 1
                        'Compare
                        If StrComp(strTaxDefCode, Me.lstWTExempt.Items.Item(cntI), vbTextCompare) = 0 Then
                            'Delete
                            strTaxDefCode = ""
                            Exit For
                        End If
                    Next

                    'Anything Left?
                    If Len(strTaxDefCode) > 0 Then

                        'Add To ListView
                        frmTaxDefPicker.lvwTaxDef.Items.Add(CStr(sqlread.Item(0)))

                    End If

                End While

                sqlread.Close()

            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            frmTaxDefPicker.Dispose()
            Exit Sub
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

        If frmTaxDefPicker.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then frmTaxDefPicker.Dispose() : Exit Sub

        Me.lstWTExempt.Items.Add(frmTaxDefPicker.lvwTaxDef.SelectedItems(0).Text)
        frmTaxDefPicker.Dispose()

    End Sub

    Private Sub cmdWTRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdWTRemove.Click

        If Me.lstWTExempt.SelectedItems.Count = 0 Then Exit Sub

        ' Only the first selected withholding exemption is removed.
        Me.lstWTExempt.Items.RemoveAt(Me.lstWTExempt.SelectedIndex)

    End Sub

    Private Sub cmdAddHistory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAddHistory.Click

        ' When the foreign controls are shown, a zero home amount only asks for confirmation, but
        ' a zero foreign amount blocks the entry. When they are hidden, a zero home amount blocks
        ' it. An invoice number is required in every case.
        If Me.nudHistoryAmountF.Visible = True Then

            If Me.nudHistoryAmount.Value = 0 Then

                If MessageBox.Show("History Receivable (Amount) Hasn't Been Captured." & _
                                    vbCrLf & vbCrLf & mSystemVariables.PL_MessageDisplay, _
                                    Application.ProductName, _
                                    MessageBoxButtons.YesNo, _
                                    MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub

            End If

            If Me.nudHistoryAmountF.Value = 0 Then
                MessageBox.Show("Cannot Enter A Zero Value History Receivable (Foreign Amount).", _
                                Application.ProductName, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
                Exit Sub
            End If

        Else

            If Me.nudHistoryAmount.Value = 0 Then
                MessageBox.Show("Cannot Enter A Zero Value History Receivable.", _
                                Application.ProductName, _
                                MessageBoxButtons.OK, _
                                MessageBoxIcon.Exclamation)
                Exit Sub
            End If

        End If

        If Len(Me.txtInvNumber.Text) = 0 Then
            MessageBox.Show("Please Enter Your Invoice Number.", _
                            Application.ProductName, _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        'Valid Entry

        With Me.lvwSalesHistory

            ' Each row holds the invoice number, the date as yyyy/MM/dd and the amount as #,##0.00
            ' (1234.5 becomes "1,234.50"). A foreign amount column is added only while the foreign
            ' controls are visible.
            With .Items.Add(Me.txtInvNumber.Text)

                .SubItems.Add(Format(Me.dtpDate.Value, "yyyy/MM/dd"))
                .SubItems.Add(Format(Me.nudHistoryAmount.Value, "#,##0.00"))

                'Sales History Currency
                If Me.nudHistoryAmountF.Visible = True Then
                    .SubItems.Add(Format(Me.nudHistoryAmountF.Value, "#,##0.00"))
                End If


                'Clear History Entry
                Me.txtInvNumber.Clear()
                ' The entry fields are reset after the row is written, so the next invoice can be
                ' typed straight away.
                Me.nudHistoryAmount.Value = 0
                Me.nudHistoryAmountF.Value = 0
                Me.txtInvNumber.Focus()

                'Won't Be Changing Codes
                Me.gbxCurrency.Enabled = False

                'Re-Calc Totals
                CalcTotals()

            End With

        End With

    End Sub

    Private Sub cmdDeleteHistory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDeleteHistory.Click

        ' Only the first selected history row is removed, and CalcTotals then recomputes the
        ' totals from the remaining rows.
        If Me.lvwSalesHistory.SelectedItems.Count = 0 Then Exit Sub

        With Me.lvwSalesHistory

            .Items.Remove(.SelectedItems(0))
            CalcTotals()

        End With

    End Sub

    Private Sub nudHistoryAmount_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudHistoryAmount.Enter

        Me.nudHistoryAmount.Select(0, 1000)

    End Sub

    Private Sub nudHistoryAmountF_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudHistoryAmountF.Enter

        Me.nudHistoryAmountF.Select(0, 1000)

    End Sub

    Private Sub btnFEncryption_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFEncryption.CheckedChanged
        ' The password field is shown only while encryption is toggled on. Turning encryption off
        ' also clears any typed password.
        If Me.btnFEncryption.Checked = True Then
            Me.lblFPassword.Visible = True
            Me.txtFPassword.Visible = True
        Else
            Me.lblFPassword.Visible = False
            Me.txtFPassword.Visible = False
            Me.txtFPassword.Clear()
        End If
    End Sub

    Private Sub btnFAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFAdd.Click

        ' The password check runs before the file dialog, so no file is added without a password
        ' when encryption is on.
        Try

            If Me.btnFEncryption.Checked = True And Len(Me.txtFPassword.Text) = 0 Then _
                Throw New InvalidUserOperationException("Please Enter Password for Encryption.")

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub
        End Try

        'Select File
        If Me.OpenFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            ' The dialog can return several names. Each is passed to AddFile, and the list is
            ' refreshed once at the end.
            For Each strFilename As String In Me.OpenFileDialog1.FileNames

                AddFile(strFilename)

            Next

            'Repopulate Listview
            RefreshFiles()

        End If

    End Sub

    ''' <summary>
    ''' Writes each selected item to the chosen folder plus "\" plus the item text. It differs from
    ''' btnFEject_Click only in the False passed as the third ExtractFile argument.
    ''' </summary>
    Private Sub btnFExtract_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFExtract.Click
        If Me.lvwFiles.SelectedItems.Count = 0 Then Exit Sub
        Try
            If Me.btnFEncryption.Checked = True And Len(Me.txtFPassword.Text) = 0 Then _
                Throw New InvalidUserOperationException("Please Enter Password for Encryption.")
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub
        End Try
        If Me.fbdFolders.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim outfile As String = ""
            For Each lvi As ListViewItem In Me.lvwFiles.SelectedItems
                outfile = Me.fbdFolders.SelectedPath & "\" & lvi.Text
                ExtractFile(lvi.Text, outfile, False)
            Next
            'Repopulate Listview
            RefreshFiles()
        End If
    End Sub

    ''' <summary>
    ''' Same flow as btnFExtract_Click, but it passes True as the third ExtractFile argument.
    ''' </summary>
    Private Sub btnFEject_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFEject.Click
        If Me.lvwFiles.SelectedItems.Count = 0 Then Exit Sub
        Try
            If Me.btnFEncryption.Checked = True And Len(Me.txtFPassword.Text) = 0 Then _
                Throw New InvalidUserOperationException("Please Enter Password for Encryption.")
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub
        End Try
        If Me.fbdFolders.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim outfile As String = ""
            For Each lvi As ListViewItem In Me.lvwFiles.SelectedItems
                outfile = Me.fbdFolders.SelectedPath & "\" & lvi.Text
                ExtractFile(lvi.Text, outfile, True)
            Next
            'Repopulate Listview
            RefreshFiles()
        End If
    End Sub

    ''' <summary>
    ''' Deletes every selected file without confirmation, unlike the Delete key handler further
    ''' down.
    ''' </summary>
    Private Sub btnFDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFDelete.Click
        If Me.lvwFiles.SelectedItems.Count = 0 Then Exit Sub
        For Each lvi As ListViewItem In Me.lvwFiles.SelectedItems
            DeleteFile(lvi.Text)
        Next
        'Repopulate Listview
        RefreshFiles()
    End Sub

    ''' <summary>
    ''' Only file-drop data is accepted, with the Copy effect; anything else gets None.
    ''' </summary>
    Private Sub lvwFiles_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvwFiles.DragEnter
        Try
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    Private Sub lvwFiles_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvwFiles.DragDrop
        ' DragDropEffects.None is 0, so comparing the effect with Nothing matches a refused drop.
        If e.Effect = Nothing Then Exit Sub
        Try
            If Me.btnFEncryption.Checked = True And Len(Me.txtFPassword.Text) = 0 Then _
                Throw New InvalidUserOperationException("Please Enter Password for Encryption.")
            Dim filesdropped() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
            ' The first folder or unreadable path aborts the loop with a message, and files
            ' earlier in the drop have already been added. Dropping a.txt, folder B and c.txt adds
            ' a.txt, shows the folder message and never reaches c.txt. Finally refreshes the list
            ' in every case.
            For c As Int32 = 0 To filesdropped.Length - 1
                If Not File.Exists(filesdropped(c)) Then
                    If Directory.Exists(filesdropped(c)) Then
                        Throw New InvalidUserOperationException("Folders are not allowed to be stored in Palladium. Please use a zip program to compress the folder into a single file and try again.")
                    Else
                        Throw New InvalidUserOperationException("Unable to operate on this file.")
                    End If
                End If
                AddFile(filesdropped(c))
            Next
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            RefreshFiles()
        End Try
    End Sub

    Private Sub lvwFiles_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwFiles.KeyDown
        If Me.lvwFiles.SelectedItems.Count = 0 Then Exit Sub
        ' The Delete key asks for confirmation and then deletes every selected file, followed by a
        ' single refresh.
        If e.KeyCode = Keys.Delete Then
            If MessageBox.Show("Delete Selected Files?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
            'Everything Ok, Delete
            For Each lvi As ListViewItem In Me.lvwFiles.SelectedItems
                DeleteFile(lvi.Text)
            Next
            'Repopulate Listview
            RefreshFiles()
        End If
    End Sub

End Class
End Namespace
