' Dispatches double-clicks on the control-panel list view to setup, maintenance, import and
' year-end functions, chosen by matching the selected item's Tag string. Most configuration
' entries refuse to run while other windows are open, and the more sweeping ones also require
' exclusive mode. Each refusal is thrown as InvalidUserOperationException, caught by the single
' outer Catch and shown through the shared error dialog. The blocks that query the shared
' connection mSystemVariables.cn open it if needed and close it in a Finally, and the
' multi-statement jobs (archiving, year end, switching on history) run inside one SqlTransaction
' that is rolled back on failure. Some entries jump into other cases through GoTo labels instead
' of returning.
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar
Imports GrapeCity.ActiveReports.Export
Imports Palladium.Views
Imports Palladium.Views.ControlPanel
Imports Palladium.ViewModels.ControlPanel
Imports Palladium.ViewModels.HelperClasses
Imports Palladium.Views.CRM
Imports Palladium.ViewModels.CRM
Imports Palladium.ControlPanel.CompanySetup
Imports Palladium.ViewModels.ViewModels.ControlPanel.CompanySetup
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmMain_Control
    Inherits Form

    ''' <summary>
    ''' Only the first selected item is used. Its Tag is compared against each Case label as a
    ''' string, so a tag must match a label exactly, including spellings such as
    ''' "CRMActivityPrority" and the spaces in "Sales Taxes / VAT". A tag that matches no label
    ''' makes the double-click do nothing.
    ''' </summary>
    Private Sub lvwMenu_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMenu.DoubleClick

        ' With no item selected, for example after a double-click on empty space in the list, the
        ' handler does nothing at all.
        If lvwMenu.SelectedItems.Count <> 0 Then

            ' Every InvalidUserOperationException thrown by the guards below lands in the Catch at
            ' the end of this Try and is shown by the shared error dialog, as does any other error
            ' not handled inside a case. Nothing is rethrown, so a failed action only shows a
            ' message.
            Try

                ' A terminated user session stops every control-panel action before any dialog
                ' opens or any data is read.
                If CommonFunction.UserIsTerminated Then
                    Exit Sub
                End If


                ' Takes focus off the list view before a dialog is opened.
                txtFocus.Focus()

                Dim blnColumnBreakPrinted As Boolean = False
                ' Set to True only by the Company Options case when its view model asks to launch
                ' linked accounts. It is passed to LinkedAccounts after the jump to label 220 and
                ' reset to False there.
                Dim blnLinkConfig As Boolean = False

                ' Get the selected item.
                Select Case lvwMenu.SelectedItems.Item(0).Tag
                    Case "CompanySetup"
                        ' Refused while any other form is open. The exception skips the rest of
                        ' this case and is shown by the outer Catch.
                        If mSystemVariables.MainForm.OpenFormsCount() > 0 Then
                            Throw New InvalidUserOperationException("Can't change company setup with windows open. Please close all windows and try again.")
                        End If

                        'Company Info
                        Call SetCommonVariables.SetVariablesValue()
                        ' SetVariablesValue runs before this dialog and GetVariablesValue after
                        ' it, as in the Terms case. The Sales Taxes, Currencies, ExchangeRates and
                        ' BudgetsTargets cases call them in the opposite order, so keep each
                        ' case's order as it stands when editing.
                        Dim oSetup As New frmCompanySetup
                        ' Outside exclusive mode the fiscal-year date pickers are locked, the note
                        ' about unmodifiable dates is shown and the exclusive-mode button is
                        ' offered. In exclusive mode the dates can be edited and that button is
                        ' disabled.
                        If Not mSystemVariables.MainForm.blnCompanyIsExclusiveMode Then
                            oSetup.dtpCurYearBegan.Enabled = False
                            oSetup.dtpCurYearEnds.Enabled = False
                            oSetup.lblDatesNoModify.Visible = True
                            oSetup.btnExclusiveMode.Enabled = True
                        Else
                            oSetup.dtpCurYearBegan.Enabled = True
                            oSetup.dtpCurYearEnds.Enabled = True
                            oSetup.lblDatesNoModify.Visible = False
                            oSetup.btnExclusiveMode.Enabled = False
                        End If
                        ' Modal with this form as owner, so the status-bar update, the refresh and
                        ' GetVariablesValue run only after the dialog closes.
                        oSetup.ShowDialog(Me)
                        ' Copies the current company name from the shared settings into the main
                        ' form's status label, since the setup dialog can change it.
                        mSystemVariables.MainForm.tslCoName.Text = Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName
                        mSystemVariables.MainForm.RefreshAllForms()
                        SetCommonVariables.GetVariablesValue()

                    Case "Company Options"
                        If mSystemVariables.MainForm.OpenFormsCount() > 0 Then
                            Throw New InvalidUserOperationException("Can't change company options with windows open. Please close all windows and try again.")
                        End If

                        ' The options dialog is shown modally. Open forms are refreshed whether or
                        ' not anything was saved.
                        Dim frm = New CompanyOptions()
                        frm.ShowDialog()
                        mSystemVariables.MainForm.RefreshAllForms()
                        ' When the options view model asks for it, control jumps to label 220
                        ' inside the Linked Accounts case with blnLinkConfig True. This reuses
                        ' that case's open-window check and dialog.
                        If frm.companyOptionsViewModel.LaunchLinkedAccount = True Then
                            blnLinkConfig = True
                            GoTo 220
                        End If

                    Case "Sales Taxes / VAT"
                        If mSystemVariables.MainForm.OpenFormsCount() > 0 Then
                            Throw New InvalidUserOperationException("Can't change sales taxes with windows open. Please close all windows and try again.")
                        End If
                        ' Here GetVariablesValue runs before the dialog and SetVariablesValue
                        ' after it.
                        SetCommonVariables.GetVariablesValue()
                        Dim oTax As New SalesTaxesVAT()
                        oTax.ShowDialog()
                        mSystemVariables.MainForm.RefreshAllForms()
                        SetCommonVariables.SetVariablesValue()

                    Case "Linked Accounts"
220:
                        If mSystemVariables.MainForm.OpenFormsCount() > 0 Then
                            Throw New InvalidUserOperationException("Can't change linked accounts with windows open. Please close all windows and try again.")
                        End If
                        ' blnLinkConfig is True only when this point is reached by the jump from
                        ' Company Options. A direct double-click on Linked Accounts passes False.
                        Dim oLinkedAccs As New LinkedAccounts(blnLinkConfig)
                        oLinkedAccs.ShowDialog()
                        mSystemVariables.MainForm.RefreshAllForms()
                        blnLinkConfig = False

                    Case "Terms"
170:
                        ' Label 170 above this line is also the target of the jump from label 270
                        ' when no ledger account is flagged as linked. That jump enters the Terms
                        ' case with its own open-window check.
                        If mSystemVariables.MainForm.OpenFormsCount() > 0 Then
                            Throw New InvalidUserOperationException("Can't change terms with windows open. Please close all windows and try again.")
                        End If
                        Call SetCommonVariables.SetVariablesValue()
                        Dim oTermsTypes As New frmTerms
                        oTermsTypes.ShowDialog(Me)
                        mSystemVariables.MainForm.RefreshAllForms()
                        Call SetCommonVariables.GetVariablesValue()

                    Case "Currencies"
                        If mSystemVariables.MainForm.OpenFormsCount() > 0 Then
                            Throw New InvalidUserOperationException("Can't change currencies with windows open. Please close all windows and try again.")
                        End If
                        ' GetVariablesValue runs before the currency dialog and SetVariablesValue
                        ' at the end of the case, after the multicurrency flag has been
                        ' recomputed.
                        Call SetCommonVariables.GetVariablesValue()
                        Dim oCurrency As New Currencies(False)
                        oCurrency.ShowDialog()
                        ' A failure in this block shows the error and exits before the refresh and
                        ' SetVariablesValue run. The Finally still closes the connection.
                        Try
                            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

                            ' Reloads the shared currency format object so it reflects the
                            ' currencies just edited.
                            mSystemVariables.oCurrencyFormat.ReLoadObject()

                            ' Counts currencies other than the home currency, and any such row
                            ' turns multicurrency on. For example, with only the home currency
                            ' defined the count is 0 and multicurrency is disabled; adding one
                            ' foreign currency gives 1 and enables it.
                            Dim intCnt As Integer = CInt(New SqlCommand _
                                            ("SELECT COUNT(strCurrency) FROM tblCurrency WHERE bitHome = 0", mSystemVariables.cn).ExecuteScalar)

                            If intCnt > 0 Then
                                mSystemVariables.PL_MulticurrencyEnabled = True
                            Else
                                mSystemVariables.PL_MulticurrencyEnabled = False
                            End If
                        Catch ex As Exception
                            mSystemVariables.ErrorDialog.Show(ex, Me)
                            Exit Sub
                        Finally
                            Try
                                ' Errors while closing are swallowed, so they can neither replace
                                ' an error already being shown nor stop the rest of the case.
                                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                            Catch ex As Exception
                            End Try
                        End Try

                        mSystemVariables.MainForm.RefreshAllForms()
                        Call SetCommonVariables.SetVariablesValue()

                    Case "ExchangeRates"
                        If mSystemVariables.MainForm.OpenFormsCount() > 0 Then
                            Throw New InvalidUserOperationException("Can't change number / date formats with windows open. Please close all windows and try again.")
                        End If
                        Call SetCommonVariables.GetVariablesValue()
                        Dim oExRates As New CurrencyExchange()
                        oExRates.ShowDialog()
                        mSystemVariables.MainForm.RefreshAllForms()
                        Call SetCommonVariables.SetVariablesValue()

                    Case "Number & Date Formats"
                        If mSystemVariables.MainForm.OpenFormsCount() > 0 Then
                            Throw New InvalidUserOperationException("Can't change number / date formats with windows open. Please close all windows and try again.")
                        End If
                        ' Opens the Windows regional settings control-panel applet in its own
                        ' process. The program doesn't wait for it, and nothing is refreshed
                        ' afterwards.
                        Process.Start("intl.cpl")

                    Case "CRMActivityGroup"
                        ' Each CRM list editor below is shown modeless with its own new
                        ' CRMActivityViewModel. None of them has an open-window check or a refresh
                        ' afterwards.
                        Dim objActivityGroup As New ActivityGroup(New CRMActivityViewModel())
                        objActivityGroup.Show()

                    Case "CRMActivityStatus"
                        Dim objActivityStatus As New ActivityStatus(New CRMActivityViewModel())
                        objActivityStatus.Show()

                    Case "CRMActionStatus"
                        Dim objActionStatus As New ActivityActionsStatus(New CRMActivityViewModel())
                        objActionStatus.Show()


                    Case "CRMActionType"
                        Dim objActionType As New CRMActionsType(New CRMActivityViewModel())
                        objActionType.Show()

                    Case "CRMActivityPrority"
                        Dim objActivityPrority As New CRMPriorityLists(New CRMActivityViewModel())
                        objActivityPrority.Show()


                    Case "Forms Setup"
                        Dim objForms As New FormsSetup()

                        ' The new FormsSetup is shown only when its IsWindowClosed property
                        ' reports False right after construction.
                        Dim wndClosed As Boolean = objForms.IsWindowClosed
                        If Not wndClosed Then objForms.ShowDialog()

                    Case "CustomReports"
                        Dim objCusReports As New CustomReports()
                        objCusReports.ShowDialog()

                    Case "POSPoleDisplays"
                        Dim objPOSPoleDisplay As New POSPoleDisplay()
                        objPOSPoleDisplay.ShowDialog()

                    Case "BudgetsTargets"
                        If mSystemVariables.MainForm.OpenFormsCount() > 0 Then
                            Throw New InvalidUserOperationException("Can't change budgets with windows open. Please close all windows and try again.")
                        End If
                        Call SetCommonVariables.GetVariablesValue()
                        Dim objBudget As New BudgetsTargets()
                        objBudget.ShowDialog()
                        mSystemVariables.MainForm.RefreshAllForms()
                        Call SetCommonVariables.SetVariablesValue()

                    Case "Users"
                        ' UserManager receives the main form's blnBPToolsMode flag and is shown
                        ' modally without a refresh.
                        Dim frm As New UserManager(mSystemVariables.MainForm.blnBPToolsMode)
                        frm.ShowDialog()

                    Case "ServerPwd"
                        ' The dialog is created before the open-window guard, but it is never
                        ' shown if the guard throws.
                        Dim frm As New ServerPassword()
                        If mSystemVariables.MainForm.OpenFormsCount() > 0 Then
                            Throw New InvalidUserOperationException("Can't change server password with windows open. Please close all windows and try again.")
                        End If

                        ' Prefills the dialog with the user name of the active server taken from
                        ' the saved Palladium server settings.
                        Dim objServerSet As New Palladium.Common.Settings.clServerSet(Palladium.Common.Settings.clServerSet.PalladiumApplication.Palladium)
                        frm.serverPasswordViewModel.User = objServerSet.ActiveServer.UserName
1:
                        ' Label 1 just above this line is the retry point: any failure while
                        ' changing the password jumps back here and shows the dialog again.
                        ' Cancelling the dialog leaves the case without changing anything.
                        If frm.ShowDialog() <> True Then
                            Exit Sub
                        End If


                        Try
                            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()


                            ' The login name and the password are put into the statement text. A ]
                            ' inside the bracketed login name and a ' inside the quoted password
                            ' are doubled so that each value stays one identifier or one string
                            ' literal.
                            Dim objServerSQL As New System.Data.SqlClient.SqlCommand("ALTER LOGIN [" & _
                                Replace(frm.serverPasswordViewModel.User, "]", "]]") & "] WITH PASSWORD = '" & Replace(frm.serverPasswordViewModel.Password, "'", "''") & _
                                "'", mSystemVariables.cn)
                            objServerSQL.ExecuteNonQuery()

                            ' Once the server accepts the new password, the saved server settings
                            ' are updated so the stored password matches the login.
                            Dim objServerSetting As New Palladium.Common.Settings.clServerSet(Palladium.Common.Settings.clServerSet.PalladiumApplication.Palladium)
                            objServerSetting.ActiveServer.Password = frm.serverPasswordViewModel.Password
                            ' The End statement that follows stops the application after a
                            ' successful change, so nothing later in this handler runs in that
                            ' case.
                            objServerSetting.SaveSettings()
                            End
                        Catch ex As Exception
                            mSystemVariables.ErrorDialog.Show(ex, Me)
                            ' After the error is shown, control returns to label 1 and the dialog
                            ' appears again. The Finally closes the connection before the jump.
                            GoTo 1
                        Finally
                            Try
                                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                            Catch
                            End Try
                        End Try

                    Case "Clear Data"
                        If mSystemVariables.MainForm.OpenFormsCount() > 0 Then
                            Throw New InvalidUserOperationException("Can't perform data clear with windows open. Please close all windows and try again.")
                        End If
                        ' Clearing data needs both no open windows and exclusive mode. The two
                        ' checks run in that order, so with windows open the user sees the windows
                        ' message first.
                        If Not mSystemVariables.MainForm.blnCompanyIsExclusiveMode Then
                            Throw New InvalidUserOperationException("Company must be in Exclusive Mode (single user) before performing data clear. Please obtain exlusive mode and try again.")
                        End If
                        Dim objSetupVM As New SetupViewModel(True)
                        ' KillSleepingConnection is called on the shared connection before the
                        ' data-clear dialog, as it is before period close, the company-users list
                        ' and exclusive mode.
                        objSetupVM.KillSleepingConnection(mSystemVariables.cn)
                        mSystemVariables.MainForm.RefreshAllForms()
                        ' DataClear receives the shared connection itself and is shown modally
                        ' after the open forms have been refreshed.
                        Dim oDC As New DataClear(mSystemVariables.cn)
                        oDC.ShowDialog()

                    Case "ArchiveData"
                        Dim frmArchive = New DataArchive()
                        ' Both the default cutoff and the latest selectable cutoff are the session
                        ' date minus 60 days. For example, a session date 60 days after some day D
                        ' gives D for both.
                        frmArchive._dataArchiveViewModel.ArchiveUpto = DateAdd(DateInterval.Day, -60, Palladium.Common.Settings.mSysVariables.dteSessionDate)
                        frmArchive._dataArchiveViewModel.ArchiveMaxDate = DateAdd(DateInterval.Day, -60, Palladium.Common.Settings.mSysVariables.dteSessionDate)
                        ' Only an accepted archive dialog continues. Cancelling leaves the case
                        ' with no database work.
                        If frmArchive.ShowDialog() <> True Then
                            Exit Sub
                        End If
                        ' cn holds the SqlTransaction in this case. Every command below is given
                        ' it, as ADO.NET requires for commands on a connection that has a pending
                        ' local transaction.
                        Dim cn As SqlTransaction = Nothing
                        ' Sums the affected-row counts of whichever updates run, for the final
                        ' message.
                        Dim lngAllSQ As Long = 0

                        Try
                            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

                            ' beginning of the transaction
                            cn = mSystemVariables.cn.BeginTransaction

                            ' Archiving only marks rows inactive and deletes nothing. A customer
                            ' is marked when no tblInvoiceDoc row with its name has a journal date
                            ' on or after the cutoff.
                            If frmArchive._dataArchiveViewModel.IsArchCustomer Then
                                Dim cmdDelCusts As New SqlCommand("UPDATE tblCustomers SET bitInactive = 1 WHERE strCustName NOT IN (SELECT strCustName FROM tblInvoiceDoc WHERE dteJournalDate >= @SQClear)", mSystemVariables.cn, cn)
                                cmdDelCusts.Parameters.AddWithValue("@SQClear", frmArchive._dataArchiveViewModel.ArchiveUpto)
                                lngAllSQ += cmdDelCusts.ExecuteNonQuery()
                            End If

                            ' Vendors follow the same rule against tblInvoiceDocP.
                            If frmArchive._dataArchiveViewModel.IsArchVendors Then
                                Dim cmdDelVends As New SqlCommand("UPDATE tblVendors SET bitInactive = 1 WHERE strVendName NOT IN (SELECT strVendName FROM tblInvoiceDocP WHERE dteJournalDate >= @SQClear)", mSystemVariables.cn, cn)
                                cmdDelVends.Parameters.AddWithValue("@SQClear", frmArchive._dataArchiveViewModel.ArchiveUpto)
                                lngAllSQ += cmdDelVends.ExecuteNonQuery()
                            End If

                            ' An item is marked when its last sale is on or before the cutoff, its
                            ' intType is not 5 and its summed on-hand quantity is zero. Unlike the
                            ' name checks, this compares with <= on the item's own date.
                            If frmArchive._dataArchiveViewModel.IsArchInv Then
                                Dim cmdDelInv As New SqlCommand("UPDATE tblInv SET bitInactive = 1 WHERE dteDateLastSale " & _
                                "<= @SQClear AND intType <> 5 AND decSumOnHand = 0", mSystemVariables.cn, cn)
                                cmdDelInv.Parameters.AddWithValue("@SQClear", frmArchive._dataArchiveViewModel.ArchiveUpto)
                                lngAllSQ += cmdDelInv.ExecuteNonQuery()
                            End If

                            ' commit it all
                            cn.Commit()
                        Catch ex As Exception
                            ' Any failure rolls back all three updates together. Rollback errors
                            ' are swallowed so that the original exception is the one shown, and
                            ' the summary message is skipped.
                            Try
                                If cn IsNot Nothing Then cn.Rollback()
                            Catch
                            End Try
                            mSystemVariables.ErrorDialog.Show(ex, Me)
                            Exit Sub
                        Finally
                            Try
                                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                            Catch ex As Exception
                            End Try
                        End Try
                        mSystemVariables.MainForm.RefreshAllForms()
                        ' For example, 3 customers and 2 items marked gives "5 records were
                        ' updated." With every option unchecked, the empty transaction commits and
                        ' the message reports 0.
                        MessageBox.Show(CStr(lngAllSQ) & " records were updated.", _
                               Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Case "Check Data Integrity"
150:
                        ' The Pastel extractor case also reaches this integrity check, through its
                        ' jump to label 150 (the label just above this line), after its conversion
                        ' wizard closes.
                        Dim frmCheck As New frmDataCheck()
                        frmCheck.ShowDialog(Me)
                        If Not blnColumnBreakPrinted Then Exit Sub
                        GoTo 270

                    Case "PeriodClose"
                        ' Period close checks exclusive mode before open windows, the reverse of
                        ' Clear Data, so the message shown first differs between the two.
                        If Not mSystemVariables.MainForm.blnCompanyIsExclusiveMode Then
                            Throw New InvalidUserOperationException("Company must be in Exclusive Mode (single user) before closing periods. Please obtain exlusive mode and try again.")
                        End If
                        If mSystemVariables.MainForm.OpenFormsCount() > 0 Then
                            Throw New InvalidUserOperationException("Can't perform period close with windows open. Please close all windows and try again.")
                        End If
                        Dim objSetupVM As New SetupViewModel(True)
                        objSetupVM.KillSleepingConnection(mSystemVariables.cn)

                        ' PeriodClose receives the shared connection and is shown modally. Nothing
                        ' is refreshed afterwards in this handler.
                        Dim oPC As New PeriodClose(mSystemVariables.cn)
                        oPC.ShowDialog()

                    Case "Perform Year End"
                        ' Three guards run in order: history must be switched off, the company
                        ' must be in exclusive mode, and no other windows may be open.
                        If mSystemVariables.PL_HistoryOn Then
                            Throw New InvalidUserOperationException("Can't perform year end with History open. Please close History and try again.")
                        End If
                        If Not mSystemVariables.MainForm.blnCompanyIsExclusiveMode Then
                            Throw New InvalidUserOperationException("Company must be in Exclusive Mode (single user) before performing Year End. Please obtain exlusive mode and try again.")
                        End If
                        If mSystemVariables.MainForm.OpenFormsCount() > 0 Then
                            Throw New InvalidUserOperationException("Can't perform year end with windows open. Please close all windows and try again.")
                        End If
                        Dim oYrEnd As New frmYearEnd()
                        ' Only an OK result continues. The dialog's chkEarlyTrans box is read
                        ' later to choose the new earliest transaction date.
                        If oYrEnd.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub

                        ' define objects
                        Dim cn As SqlTransaction = Nothing
                        ' dec2 and dec6 receive the current-earnings balance in home and foreign
                        ' amounts. They stay 0 when no account is linked to current earnings, so
                        ' retained earnings then gain nothing.
                        Dim dec2 As Decimal
                        Dim dec6 As Decimal

                        Try
                            ' Every statement from here to the Commit runs in one transaction on
                            ' the shared connection. A failure at any step therefore leaves all
                            ' the year-end tables as they were.
                            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

                            ' beginning of the transaction
                            cn = mSystemVariables.cn.BeginTransaction

                            ' get the year
                            Dim cmdRows As New SqlCommand("SELECT COUNT(intGLNumber) FROM tblAccountsLY", mSystemVariables.cn, cn)
                            ' Each year-end command gets a 900-second (15-minute) timeout in place
                            ' of the SqlCommand default of 30 seconds.
                            cmdRows.CommandTimeout = 900
                            Dim lngResult As Long = CLng(cmdRows.ExecuteScalar)

                            ' Last year's snapshot is moved into the history tables only when
                            ' tblAccountsLY has rows. When it is empty, this block is skipped and
                            ' only the new snapshot further down is taken.
                            If lngResult > 0 Then

                                ' One NEWID value from the server keys this archived year. It is
                                ' written to tblAcctHist and prefixed as the first column of every
                                ' row copied into the four history tables.
                                Dim newGuid = New SqlCommand("SELECT NEWID()", mSystemVariables.cn, cn).ExecuteScalar
                                Dim nextNum As Integer = 0

                                'last year
                                Dim cmdNumberCount As New SqlCommand("SELECT COUNT(intFiscalYr) FROM tblAcctHist WHERE intFiscalYr LIKE @SQintFiscalYr", _
                                                                     mSystemVariables.cn, cn)
                                ' The pattern is last year's end year followed by %. It counts
                                ' history rows whose fiscal-year number starts with those digits.
                                cmdNumberCount.Parameters.AddWithValue("@SQintFiscalYr", CStr(Palladium.Common.Settings.mSysVariables.dteLYEnded.Year) & "%")
                                Dim NumberCount = CInt(cmdNumberCount.ExecuteScalar)
                                If NumberCount > 0 Then
                                    ' With last year ending in year Y and no matching rows, the
                                    ' number is Y. With two matching rows, it is the integer
                                    ' formed by Y's digits followed by 2, which keeps repeated
                                    ' closes of the same year distinct.
                                    nextNum = CInt(CStr(Palladium.Common.Settings.mSysVariables.dteLYEnded.Year) & CStr(NumberCount))
                                Else
                                    nextNum = Palladium.Common.Settings.mSysVariables.dteLYEnded.Year
                                End If


                                'insert into tblAcctHist
                                Dim cmdAcctHist As New SqlCommand("INSERT INTO tblAcctHist VALUES (@SQuidYearID,@SQintFiscalYr,@SQdteYearStart,@SQdteYearEnd)", _
                                                        mSystemVariables.cn, cn)
                                ' The GUID is stored as text. The row records last year's start
                                ' and end dates from the shared settings.
                                cmdAcctHist.Parameters.AddWithValue("@SQuidYearID", CStr(newGuid.ToString))
                                cmdAcctHist.Parameters.AddWithValue("@SQintFiscalYr", nextNum)
                                cmdAcctHist.Parameters.AddWithValue("@SQdteYearStart", Palladium.Common.Settings.mSysVariables.dteLYStarted)
                                cmdAcctHist.Parameters.AddWithValue("@SQdteYearEnd", Palladium.Common.Settings.mSysVariables.dteLYEnded)
                                cmdAcctHist.CommandTimeout = 900
                                cmdAcctHist.ExecuteNonQuery()

                                'insert into tblAccountsHist
                                Dim cmdAcctsHist As New SqlCommand("INSERT INTO tblAccountsHist SELECT '" & newGuid.ToString & "', * FROM tblAccountsLY", _
                                                          mSystemVariables.cn, cn)
                                ' The GUID is concatenated into the SELECT as a quoted literal, so
                                ' each copied row carries it ahead of the source columns. With
                                ' SELECT *, the history table needs exactly that one extra leading
                                ' column before the LY table's columns.
                                cmdAcctsHist.CommandTimeout = 900
                                cmdAcctsHist.ExecuteNonQuery()

                                Dim cmdJourHist As New SqlCommand("INSERT INTO tblJournalHist SELECT '" & _
                                                                  newGuid.ToString & "', lngJourID, strUserName, dteSystemDate, dteJournalDate, intModule, intEntryType, strSource, strComment, strCuVeGeInID, intPayType FROM tblJournalLY", _
                                                          mSystemVariables.cn, cn)
                                ' Journal headers are copied with an explicit column list. The
                                ' account, journal-entry and department history copies use SELECT
                                ' *.
                                cmdJourHist.CommandTimeout = 900
                                cmdJourHist.ExecuteNonQuery()

                                Dim cmdJourEntHist As New SqlCommand("INSERT INTO tblJournalEntHist SELECT '" & _
                                                                     newGuid.ToString & "', * FROM tblJournalEntLY", _
                                                          mSystemVariables.cn, cn)
                                cmdJourEntHist.CommandTimeout = 900
                                cmdJourEntHist.ExecuteNonQuery()

                                Dim cmdAcctsDeptHist As New SqlCommand("INSERT INTO tblAccountsDeptHist SELECT '" & _
                                                                       newGuid.ToString & "', * FROM tblAccountsDeptLY", _
                                                          mSystemVariables.cn, cn)
                                cmdAcctsDeptHist.CommandTimeout = 900
                                cmdAcctsDeptHist.ExecuteNonQuery()
                            End If
                            'end past year accounts
                            Dim cmdDelAL As New SqlCommand("DELETE FROM tblAccountsLY", mSystemVariables.cn, cn)
                            ' tblAccountsLY is emptied and then refilled from the current
                            ' tblAccounts with the named columns before any current balance is
                            ' touched, so it holds the year being closed as it stands.
                            cmdDelAL.CommandTimeout = 900
                            cmdDelAL.ExecuteNonQuery()

                            Dim cmdAL As New SqlCommand("INSERT INTO tblAccountsLY SELECT intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, bitInactive, decOpenBalance, decBalance, decLYOpenBalance, decLYEndBalance, bitBank, bitRecon, bitInventory, bitBudget, bitUsed, bitUsedLY, bitLinkREarnings, bitLinkCEarnings, bitLinkAP, bitLinkPurDisc, bitLinkAR, bitLinkSalesDisc, bitLinkAssCosts, bitLinkAdjWriteOff, bitIsLinkedAccount, bitDefBank, bitLinkDeposit, bitLinkPrePay, strField1, strField2, strField3, strField4, strField5, strField6, bitLinkExc, bitAllowCenters, intCheqNumber, strCurrency, decOpenBalanceF, decBalanceF, decLYOpenBalanceF, decLYEndBalanceF, bitLinkGRV, bitLinkAddCost, bitLinkDelAdvice, bitLinkWIP, bitLinkManStandardCost, bitLinkWorkshopWIP, bitLinkGoodsInTransit, bitLinkARCustMast, bitLinkAPVendMast, bitLinkDepositCustMast, bitLinkPrepayVendMast FROM tblAccounts", mSystemVariables.cn, cn)
                            cmdAL.CommandTimeout = 900
                            cmdAL.ExecuteNonQuery()

                            Dim cmdAccUpdBitUsed As New SqlCommand("UPDATE tblAccounts SET bitUsedLY = bitUsed", mSystemVariables.cn, cn)
                            ' The used flags roll over: each account's bitUsed is copied to
                            ' bitUsedLY, and then bitUsed is cleared for the new year.
                            cmdAccUpdBitUsed.CommandTimeout = 900
                            cmdAccUpdBitUsed.ExecuteNonQuery()

                            Dim cmdAccUpdUsed As New SqlCommand("UPDATE tblAccounts SET bitUsed = 0", mSystemVariables.cn, cn)
                            cmdAccUpdUsed.CommandTimeout = 900
                            cmdAccUpdUsed.ExecuteNonQuery()

                            Dim cmdAccUpdCrtYrEnd As New SqlCommand("UPDATE tblAccounts SET decLYOpenBalance = decOpenBalance, decLYEndBalance = decBalance, decLYOpenBalanceF = decOpenBalanceF, decLYEndBalanceF = decBalanceF", mSystemVariables.cn, cn)
                            ' The figures of the year being closed become last-year figures:
                            ' opening balance goes to decLYOpenBalance and current balance to
                            ' decLYEndBalance, in both home and foreign amounts.
                            cmdAccUpdCrtYrEnd.CommandTimeout = 900
                            cmdAccUpdCrtYrEnd.ExecuteNonQuery()

                            Dim cmdAccUpdTrialBal As New SqlCommand("UPDATE tblAccounts SET decBalance = 0, decOpenBalance = 0, decBalanceF = 0, decOpenBalanceF = 0 WHERE intAccType >= 4", mSystemVariables.cn, cn)
                            ' Accounts with intAccType 4 or higher have their opening and current
                            ' balances zeroed, home and foreign. Accounts of lower types carry
                            ' their balances into the new year.
                            cmdAccUpdTrialBal.CommandTimeout = 900
                            cmdAccUpdTrialBal.ExecuteNonQuery()

                            Dim cmdEarnLink As New SqlCommand("SELECT decBalance, decBalanceF FROM tblAccounts WHERE bitLinkCEarnings = 1", mSystemVariables.cn, cn)
                            cmdEarnLink.CommandTimeout = 900
                            ' Reads the balance of the account linked to current earnings. With
                            ' several linked rows only the first one read is used; with none, dec2
                            ' and dec6 stay 0.
                            Using rdr As SqlDataReader = cmdEarnLink.ExecuteReader
                                If rdr.HasRows Then
                                    rdr.Read()
                                    dec2 = CDec(rdr.Item(0))
                                    dec6 = CDec(rdr.Item(1))
                                End If
                            End Using

                            Dim cmdRetEarnCalc As New SqlCommand("UPDATE tblAccounts SET decBalance = decBalance + @SQEarnings, " _
                                & "decBalanceF = decBalanceF + @SQEarningsF WHERE bitLinkREarnings = 1", mSystemVariables.cn, cn)
                            ' Adds that balance to each account linked to retained earnings. For
                            ' example, current earnings of 500 and retained earnings of 1,200 give
                            ' retained earnings of 1,700, and the next statement then sets current
                            ' earnings to 0.
                            cmdRetEarnCalc.Parameters.AddWithValue("@SQEarnings", dec2)
                            cmdRetEarnCalc.Parameters.AddWithValue("@SQEarningsF", dec6)
                            cmdRetEarnCalc.CommandTimeout = 900
                            cmdRetEarnCalc.ExecuteNonQuery()

                            Dim cmdUpdCurrEarnBal As New SqlCommand("UPDATE tblAccounts SET decBalance = 0, decBalanceF = 0 WHERE bitLinkCEarnings = 1", mSystemVariables.cn, cn)
                            cmdUpdCurrEarnBal.CommandTimeout = 900
                            cmdUpdCurrEarnBal.ExecuteNonQuery()

                            Dim cmdAccUpdOpn As New SqlCommand("UPDATE tblAccounts SET decOpenBalance = decBalance, decOpenBalanceF = decBalanceF", mSystemVariables.cn, cn)
                            ' After these moves every account's opening balance is set to its
                            ' current balance, in home and foreign amounts, so the new year opens
                            ' at the carried figures.
                            cmdAccUpdOpn.CommandTimeout = 900
                            cmdAccUpdOpn.ExecuteNonQuery()

                            Dim cmdDelABudL As New SqlCommand("DELETE FROM tblAcctBudgetsLY", mSystemVariables.cn, cn)
                            ' Last year's budgets are replaced by a full copy of the current
                            ' budgets. The current budgets themselves stay in place.
                            cmdDelABudL.CommandTimeout = 900
                            cmdDelABudL.ExecuteNonQuery()

                            Dim cmdInsABudL As New SqlCommand("INSERT INTO tblAcctBudgetsLY SELECT * FROM tblAcctBudgets", mSystemVariables.cn, cn)
                            cmdInsABudL.CommandTimeout = 900
                            cmdInsABudL.ExecuteNonQuery()

                            Dim cmdDelADL As New SqlCommand("DELETE FROM tblAccountsDeptLY", mSystemVariables.cn, cn)
                            ' The department snapshot follows the same pattern as the accounts:
                            ' tblAccountsDeptLY is emptied and refilled from tblAccountsDept
                            ' before any department balance changes.
                            cmdDelADL.CommandTimeout = 900
                            cmdDelADL.ExecuteNonQuery()

                            Dim cmdADL As New SqlCommand("INSERT INTO tblAccountsDeptLY SELECT * FROM tblAccountsDept", mSystemVariables.cn, cn)
                            cmdADL.CommandTimeout = 900
                            cmdADL.ExecuteNonQuery()

                            Dim cmdADUD As New SqlCommand("UPDATE tblAccountsDept SET bitUsedLY = bitUsed", mSystemVariables.cn, cn)
                            ' Department used flags roll over the same way as the ledger flags:
                            ' bitUsed is copied to bitUsedLY and then cleared.
                            cmdADUD.CommandTimeout = 900
                            cmdADUD.ExecuteNonQuery()

                            Dim cmdADU As New SqlCommand("UPDATE tblAccountsDept SET bitUsed = 0", mSystemVariables.cn, cn)
                            cmdADU.CommandTimeout = 900
                            cmdADU.ExecuteNonQuery()

                            Dim cmdAccDeptCrtYrEnd As New SqlCommand("UPDATE tblAccountsDept SET decLYOpenBalance = decOpenBalance, decLYEndBalance = decBalance", mSystemVariables.cn, cn)
                            ' Department opening and current balances become last-year figures
                            ' before they are reset.
                            cmdAccDeptCrtYrEnd.CommandTimeout = 900
                            cmdAccDeptCrtYrEnd.ExecuteNonQuery()

                            Dim cmdADUTB As New SqlCommand("UPDATE tblAccountsDept SET decBalance = 0, decOpenBalance = 0 WHERE intGLNumber in (SELECT intGLNumber FROM tblAccounts WHERE intAccType >= 4)", mSystemVariables.cn, cn)
                            ' Department rows whose ledger account has intAccType 4 or higher are
                            ' zeroed, matching the ledger step above.
                            cmdADUTB.CommandTimeout = 900
                            cmdADUTB.ExecuteNonQuery()

                            Dim cmdEarnLinkD As New SqlCommand("SELECT decBalance FROM tblAccountsDept WHERE intGLNumber in (SELECT intGLNumber FROM tblAccounts WHERE bitLinkCEarnings = 1)", mSystemVariables.cn, cn)
                            cmdEarnLinkD.CommandTimeout = 900
                            ' ExecuteScalar returns the first department row of the
                            ' current-earnings account. With no row it returns Nothing, which CDec
                            ' turns into 0.
                            Dim decEarn As Decimal = CDec(cmdEarnLinkD.ExecuteScalar)

                            Dim cmdERC As New SqlCommand("UPDATE tblAccountsDept SET decBalance = decBalance + @SQEarnings WHERE intGLNumber in (SELECT intGLNumber FROM tblAccounts WHERE bitLinkREarnings = 1)", mSystemVariables.cn, cn)
                            ' That one amount is added to every department row of the
                            ' retained-earnings accounts. The current-earnings department rows are
                            ' then zeroed.
                            cmdERC.Parameters.AddWithValue("@SQEarnings", decEarn)
                            cmdERC.CommandTimeout = 900
                            cmdERC.ExecuteNonQuery()

                            Dim cmdACEB As New SqlCommand("UPDATE tblAccountsDept SET decBalance = 0 WHERE intGLNumber in (SELECT intGLNumber FROM tblAccounts WHERE bitLinkCEarnings = 1)", mSystemVariables.cn, cn)
                            cmdACEB.CommandTimeout = 900
                            cmdACEB.ExecuteNonQuery()

                            Dim cmdADUO As New SqlCommand("UPDATE tblAccountsDept SET decOpenBalance = decBalance", mSystemVariables.cn, cn)
                            ' Department opening balances take the current balances. Then every
                            ' department current balance is set to 0, while the opening balance
                            ' keeps the carried amount.
                            cmdADUO.CommandTimeout = 900
                            cmdADUO.ExecuteNonQuery()

                            Dim cmdADUB As New SqlCommand("UPDATE tblAccountsDept SET decBalance = 0", mSystemVariables.cn, cn)
                            cmdADUB.CommandTimeout = 900
                            cmdADUB.ExecuteNonQuery()

                            ' The period-close date is read before the company row is rewritten so
                            ' it can be kept or raised below.
                            Dim dteOrgPeriodClose = CDate((New SqlCommand("SELECT dtePeriodClose FROM tblCompany", mSystemVariables.cn, cn) With {.CommandTimeout = 900}).ExecuteScalar)
                            Dim cmdUpdCo As New SqlCommand("UPDATE tblCompany SET dteLYStarted = @SQLYStart, dteLYEnded = @SQLYEnded, " & _
                                "dteYearStarts = @SQYearStarts, dteYearEnds = @SQYearEnds, " & _
                                "dteEarliestTran = @SQEaryTran, dtePeriodClose = @SQPeriodClose", _
                                mSystemVariables.cn, cn)
                            ' The new year starts the day after the current year end and ends one
                            ' day before the same date a year later. For example, a year that ends
                            ' on the last day of a month gives a new year running from the first
                            ' of the next month to the last day of that month a year on.
                            Dim dtYearStarts As Date = DateAdd(DateInterval.Day, 1, CDate(Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds))
                            Dim dteYearEnds As Date = DateAdd(DateInterval.Year, 1, dtYearStarts)
                            dteYearEnds = DateAdd(DateInterval.Day, -1, dteYearEnds)
                            cmdUpdCo.Parameters.AddWithValue("@SQLYStart", CDate(Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan))
                            ' The year being closed becomes last year in tblCompany.
                            cmdUpdCo.Parameters.AddWithValue("@SQLYEnded", CDate(Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds))
                            cmdUpdCo.Parameters.AddWithValue("@SQYearStarts", CDate(dtYearStarts))
                            cmdUpdCo.Parameters.AddWithValue("@SQYearEnds", CDate(dteYearEnds))

                            Dim dteEarliestTran As Date
                            ' With chkEarlyTrans unchecked, the earliest transaction date is the
                            ' later of the earliest allowed date and the start of the year being
                            ' closed. With it checked, transactions are limited to the new year,
                            ' from its first day.
                            If oYrEnd.chkEarlyTrans.Checked = False Then
                                If CDate(Palladium.Common.Settings.mSysVariables.dteEarliestAllowed) < CDate(Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan) Then
                                    dteEarliestTran = CDate(Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan)
                                Else
                                    dteEarliestTran = CDate(Palladium.Common.Settings.mSysVariables.dteEarliestAllowed)
                                End If
                            Else
                                dteEarliestTran = dtYearStarts
                            End If

                            cmdUpdCo.Parameters.AddWithValue("@SQEaryTran", dteEarliestTran)

                            ' A period-close date earlier than the start of the year being closed
                            ' is raised to that start. A later date is kept unchanged.
                            If dteOrgPeriodClose < CDate(Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan) Then
                                dteOrgPeriodClose = CDate(Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan)
                            End If

                            cmdUpdCo.Parameters.AddWithValue("@SQPeriodClose", dteOrgPeriodClose)
                            cmdUpdCo.CommandTimeout = 900
                            cmdUpdCo.ExecuteNonQuery()

                            ' reset purchases for customers and vendors
                            Dim cmdCustomers As New SqlCommand("UPDATE tblCustomers SET decYTDPurch = 0", mSystemVariables.cn, cn)
                            ' Customer and vendor year-to-date purchases and salesperson
                            ' year-to-date sales restart at 0.
                            cmdCustomers.CommandTimeout = 900
                            cmdCustomers.ExecuteNonQuery()
                            Dim cmdVendors As New SqlCommand("UPDATE tblVendors SET decYTDPurch = 0", mSystemVariables.cn, cn)
                            cmdVendors.CommandTimeout = 900
                            cmdVendors.ExecuteNonQuery()
                            Dim cmdSlsPers As New SqlCommand("UPDATE tblSalesPersons SET decYTDSales = 0", mSystemVariables.cn, cn)
                            cmdSlsPers.CommandTimeout = 900
                            cmdSlsPers.ExecuteNonQuery()

                            ' update journals and centers
                            Dim cmdJDel As New SqlCommand("DELETE FROM tblJournalLY", mSystemVariables.cn, cn)
                            ' The last-year journal and center tables are emptied first and then
                            ' refilled from the current ones. Only after that are the current
                            ' journal and center-entry tables cleared, so each row is in an LY
                            ' table before its source is deleted.
                            cmdJDel.CommandTimeout = 900
                            cmdJDel.ExecuteNonQuery()
                            Dim cmdJEDel As New SqlCommand("DELETE FROM tblJournalEntLY", mSystemVariables.cn, cn)
                            cmdJEDel.CommandTimeout = 900
                            cmdJEDel.ExecuteNonQuery()
                            Dim cmdCDel As New SqlCommand("DELETE FROM tblCentersLY", mSystemVariables.cn, cn)
                            cmdCDel.CommandTimeout = 900
                            cmdCDel.ExecuteNonQuery()
                            Dim cmdCEDel As New SqlCommand("DELETE FROM tblCenterEntLY", mSystemVariables.cn, cn)
                            cmdCEDel.CommandTimeout = 900
                            cmdCEDel.ExecuteNonQuery()
                            Dim cmdCADel As New SqlCommand("DELETE FROM tblCenterAcctsLY", mSystemVariables.cn, cn)
                            cmdCADel.CommandTimeout = 900
                            cmdCADel.ExecuteNonQuery()
                            Dim cmdCIns As New SqlCommand("INSERT INTO tblCentersLY SELECT strLvl1, strLvl2, strLvl3, strLvl4, strLvl5, decOpenBalanceR, decOpenBalanceE, decBudProfit, bitBudgetR, decPeriod1R, decPeriod2R, decPeriod3R, decPeriod4R, decPeriod5R, decPeriod6R, decPeriod7R, decPeriod8R, decPeriod9R, decPeriod10R, decPeriod11R, decPeriod12R, bitBudgetE, decPeriod1E, decPeriod2E, decPeriod3E, decPeriod4E, decPeriod5E, decPeriod6E, decPeriod7E, decPeriod8E, decPeriod9E, decPeriod10E, decPeriod11E, decPeriod12E, bitInactive, uidCenterID FROM tblCenters", mSystemVariables.cn, cn)
                            ' Centers and their account links are copied to the LY tables but stay
                            ' in the current tables. Only center entries are moved.
                            cmdCIns.CommandTimeout = 900
                            cmdCIns.ExecuteNonQuery()
                            Dim cmdCAIns As New SqlCommand("INSERT INTO tblCenterAcctsLY SELECT intGLNumber,uidCenterId FROM tblCenterAccts", mSystemVariables.cn, cn)
                            cmdCAIns.CommandTimeout = 900
                            cmdCAIns.ExecuteNonQuery()

                            Dim cmdJin As New SqlCommand("INSERT INTO tblJournalLY SELECT * FROM tblJournal", mSystemVariables.cn, cn)
                            ' The journal header and entry copies use SELECT *, so each LY table
                            ' must match its current table column for column.
                            cmdJin.CommandTimeout = 900
                            cmdJin.ExecuteNonQuery()
                            Dim cmdJEIns As New SqlCommand("INSERT INTO tblJournalEntLY SELECT * FROM tblJournalEnt", mSystemVariables.cn, cn)
                            cmdJEIns.CommandTimeout = 900
                            cmdJEIns.ExecuteNonQuery()
                            Dim cmdCEIns As New SqlCommand("INSERT INTO tblCenterEntLY SELECT uidCenterID, lngJourID, intLineNum, decAmount, decDebits, decCredits, strComment FROM tblCenterEnt", mSystemVariables.cn, cn)
                            cmdCEIns.CommandTimeout = 900
                            cmdCEIns.ExecuteNonQuery()

                            Dim cmdJDeletes As New SqlCommand("DELETE FROM tblJournal", mSystemVariables.cn, cn)
                            cmdJDeletes.CommandTimeout = 900
                            ' These deletes clear the current journals and center entries only
                            ' after the copies above, starting the new year with empty journals.
                            cmdJDeletes.ExecuteNonQuery()
                            Dim cmdJEDeletes As New SqlCommand("DELETE FROM tblJournalEnt", mSystemVariables.cn, cn)
                            cmdJEDeletes.CommandTimeout = 900
                            cmdJEDeletes.ExecuteNonQuery()
                            Dim cmdCEDeletes As New SqlCommand("DELETE FROM tblCenterEnt", mSystemVariables.cn, cn)
                            cmdCEDeletes.CommandTimeout = 900
                            cmdCEDeletes.ExecuteNonQuery()

                            ' update inventory with sales info
                            Dim cmdInvUpdates As New SqlCommand("UPDATE tblInv SET decSumValYearStart = decSumValue, decSumQtyYearStart = decSumOnHand, decSumAmtSoldLY = decSumAmtSoldYTD, decSumQtySoldLY = decSumQtySoldYTD, decSumCOGSLY = decSumCOGSYTD, intSumNumTransLY = intSumNumTransYTD", mSystemVariables.cn, cn)
                            ' Inventory first saves the year-start value and quantity and copies
                            ' the year-to-date sales figures into the LY columns, and only then
                            ' zeroes the year-to-date columns. Reversing the two statements would
                            ' save zeros.
                            cmdInvUpdates.CommandTimeout = 900
                            cmdInvUpdates.ExecuteNonQuery()
                            Dim cmdYTDZero As New SqlCommand("UPDATE tblInv SET decSumAmtSoldYTD = 0, decSumQtySoldYTD = 0, decSumCOGSYTD = 0, intSumNumTransYTD = 0", mSystemVariables.cn, cn)
                            cmdYTDZero.CommandTimeout = 900
                            cmdYTDZero.ExecuteNonQuery()

                            ' end of transaction
                            cn.Commit()

                            ' The in-memory settings are shifted only after the commit, to match
                            ' tblCompany: the current year becomes last year, the new dates become
                            ' current, and the earliest allowed date takes dteEarliestTran.
                            Palladium.Common.Settings.mSysVariables.dteLYStarted = CDate(Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan)
                            Palladium.Common.Settings.mSysVariables.dteLYEnded = CDate(Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds)
                            Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan = CDate(dtYearStarts)
                            Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds = CDate(dteYearEnds)
                            Palladium.Common.Settings.mSysVariables.dteEarliestAllowed = CDate(dteEarliestTran)

                            ' If today lies between the new earliest allowed date and the new year
                            ' end, inclusive at both ends, the session date is today. If today is
                            ' before the earliest allowed date, it becomes that date. Otherwise
                            ' today is past the year end, and the session date becomes the year
                            ' end.
                            If DateDiff(DateInterval.Day, Date.Today, CDate(Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds)) >= 0 And _
                            DateDiff(DateInterval.Day, Date.Today, CDate(Palladium.Common.Settings.mSysVariables.dteEarliestAllowed)) <= 0 Then
                                Palladium.Common.Settings.mSysVariables.dteSessionDate = Date.Today
                            ElseIf DateDiff(DateInterval.Day, Date.Today, CDate(Palladium.Common.Settings.mSysVariables.dteEarliestAllowed)) >= 0 Then
                                Palladium.Common.Settings.mSysVariables.dteSessionDate = CDate(Palladium.Common.Settings.mSysVariables.dteEarliestAllowed)
                            Else
                                Palladium.Common.Settings.mSysVariables.dteSessionDate = CDate(Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds)
                            End If

                            ' This runs after the commit, so it uses no transaction. With
                            ' bitTransFuture off, the latest allowed date is the session date;
                            ' with it on, it is the new year end.
                            Dim cmdFuture As New SqlCommand("SELECT bitTransFuture FROM tblCoOpts", mSystemVariables.cn)
                            If CBool(cmdFuture.ExecuteScalar) = False Then
                                Palladium.Common.Settings.mSysVariables.dteMaximumAllowed = CDate(Palladium.Common.Settings.mSysVariables.dteSessionDate)
                            Else
                                Palladium.Common.Settings.mSysVariables.dteMaximumAllowed = CDate(Palladium.Common.Settings.mSysVariables.dteCurrentYearEnds)
                            End If

                            MessageBox.Show("Year End completed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                            Dim oWindow As System.Windows.Window
                            ' Open WPF windows whose DataContext's ToString contains "LandingPage"
                            ' get the new session date by casting the context to
                            ' LandingPageViewModel.
                            For Each oWindow In System.Windows.Application.Current.Windows
                                If Not oWindow Is Nothing Then
                                    If Not oWindow.DataContext Is Nothing Then
                                        If oWindow.DataContext.ToString.Contains("LandingPage") Then
                                            'update the dashboard session dates 
                                            CType(oWindow.DataContext, Global.Palladium.ViewModels.ViewModels.Home.LandingPageViewModel).SessionDate = Palladium.Common.Settings.mSysVariables.dteSessionDate
                                        End If
                                    End If
                                End If
                            Next

                        Catch ex As Exception
                            ' Any failure before the commit rolls back the whole year end.
                            ' Rollback errors are swallowed so that the original exception is the
                            ' one shown, and no in-memory dates change in that case.
                            Try
                                If cn IsNot Nothing Then cn.Rollback()
                            Catch
                            End Try
                            mSystemVariables.ErrorDialog.Show(ex, Me)
                            Exit Sub
                        Finally
                            Try
                                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                            Catch
                            End Try
                        End Try

                    Case "Finish Entering History"
                        ' While history is off, this entry does nothing, not even show a message.
                        If Not mSystemVariables.PL_HistoryOn Then Exit Sub

                        If mSystemVariables.MainForm.OpenFormsCount() > 0 Then
                            Throw New InvalidUserOperationException("You must close all open windows before performing this function.")
                        End If
                        If Not mSystemVariables.MainForm.blnCompanyIsExclusiveMode Then
                            Throw New InvalidUserOperationException("Company must be in Exclusive Mode (single user) before closing History. Please obtain exlusive mode and try again.")
                        End If

                        ' frmHistoryClose is shown modally with this form as owner, after both the
                        ' open-window and exclusive-mode checks.
                        Dim objClose As New frmHistoryClose()
                        objClose.ShowDialog(Me)

                    Case "Switch On History"
                        If mSystemVariables.PL_HistoryOn Then
                            ' If history is already on, the menu entry is removed and nothing else
                            ' happens.
                            lvwMenu.Items.Remove(FindItemByTag("Switch On History"))
                            Exit Sub
                        End If

                        If mSystemVariables.MainForm.OpenFormsCount() > 0 Then
                            Throw New InvalidUserOperationException("You must close all open windows before performing this function.")
                        End If
                        If Not mSystemVariables.MainForm.blnCompanyIsExclusiveMode Then
                            Throw New InvalidUserOperationException("Company must be in Exclusive Mode (single user) before switching on History. Please obtain exlusive mode and try again.")
                        End If
                        ' Anything but Yes leaves without touching the database.
                        If MessageBox.Show("Are you sure you wish To Switch on History?", _
                               Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub
                        Dim cn As SqlTransaction = Nothing
                        Try
                            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                            ' beginning of the transaction
                            cn = mSystemVariables.cn.BeginTransaction
                            ' A single update inside a transaction sets the stored history flag.
                            ' The in-memory PL_HistoryOn and the menu entry change only after the
                            ' commit succeeds.
                            Dim cmdSwitch As New SqlCommand("UPDATE tblHistoryOn SET blnHistoryOn = 1", mSystemVariables.cn, cn)
                            cmdSwitch.ExecuteNonQuery()

                            ' end of transaction
                            cn.Commit()

                            mSystemVariables.PL_HistoryOn = True
                            MessageBox.Show("History has now been Activated.", _
                                    Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                            lvwMenu.Items.Remove(FindItemByTag("Switch On History"))
                        Catch ex As Exception
                            Try
                                ' On failure the update is rolled back, with Rollback errors
                                ' swallowed, so both the flag and the menu entry stay unchanged.
                                If cn IsNot Nothing Then cn.Rollback()
                            Catch
                            End Try
                            mSystemVariables.ErrorDialog.Show(ex, Me)
                            Exit Sub
                        Finally
                            Try
                                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                            Catch
                            End Try
                        End Try

                    Case "ViewUsersInCo"
                        Dim objSetupVM As New SetupViewModel(True)
                        objSetupVM.KillSleepingConnection(mSystemVariables.cn)
                        ' The company-users list is shown modally after sleeping connections on
                        ' the shared connection have been killed.
                        Dim oVU As New CompanyUsers(False)
                        oVU.ShowDialog()

                    Case "ExclusiveMode"
                        Dim objSetupVM As New SetupViewModel(True)
                        objSetupVM.KillSleepingConnection(mSystemVariables.cn)
                        ' Exclusive mode is toggled on the main form right after sleeping
                        ' connections have been killed.
                        mSystemVariables.MainForm.ToggleExclusiveMode(True)

                    Case "ACCPACSimply"
                        Dim frmImportSimply As New frmImportSimply()
                        ' ImportSimplyData runs only when the import dialog returns OK, and it
                        ' receives the dialog so it can read the choices made there.
                        If frmImportSimply.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
                        ImportSimplyData(frmImportSimply)

                    Case "ImportExamples"
                        ' Opens Windows Explorer on the Import folder beside the executable by
                        ' passing the folder path as its argument.
                        Dim startInfo As New ProcessStartInfo("explorer")
                        Dim strPath As String = Application.StartupPath & "\Import\"
                        startInfo.Arguments = strPath
                        Process.Start(startInfo)

                    Case "OpeningBalances"
                        ' Opening balances can be imported only while history is on.
                        If Not mSystemVariables.PL_HistoryOn Then
                            Throw New InvalidUserOperationException("Can't import history when history has been closed.")
                        End If

                        Dim frmImportHistInv As New frmImportOpeningBalances()
                        If frmImportHistInv.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub

                        ' The checked option picks one of three imports. With none of them checked
                        ' nothing is imported, but open forms are still refreshed.
                        If frmImportHistInv.optInvHist.Checked Then
                            ImportOpeningInventory(frmImportHistInv)
                        ElseIf frmImportHistInv.optCustAged.Checked Then
                            ImportOpeningCustomer(frmImportHistInv)
                        ElseIf frmImportHistInv.optVendorAged.Checked Then
                            ImportOpeningVendor(frmImportHistInv)
                        End If

                        mSystemVariables.MainForm.RefreshAllForms()

                    Case "LedgerAccounts"
                        ' The import/export windows in this and the following cases through
                        ' Employees are shown modeless, with no open-window check and no refresh
                        ' afterwards.
                        Dim oImport As New AccountImportExport()
                        oImport.Show()

                    Case "Vendors"
                        Dim oImport As New VendorsImportExports()
                        oImport.Show()

                    Case "VendorContacts"
                        Dim oImport As New VendorsImportContacts()
                        oImport.Show()

                    Case "Customers"
                        Dim oImport As New CustomersImportExport()
                        oImport.Show()

                    Case "CustomerItems"
                        Dim oImport As New winInvImportExportCust("")
                        oImport.Show()

                    Case "CustomerContacts"
                        Dim oImport As New CustomersImportContacts()
                        oImport.Show()

                    Case "CustomerDelivery"
                        Dim oImport As New CustomersImportDelLoc()
                        oImport.Show()

                    Case "Inventory"
                        Dim oImport As New frmInvImportExport()
                        oImport.Show()

                    Case "InventoryLocations"
                        Dim oImport As New frmInvLocImportExport()
                        oImport.Show()

                    Case "InventoryBins"
                        Dim oImport As New winInvImportExportBinLoc()
                        oImport.Show()

                    Case "ManufactureBOM"
                        Dim oImport As New ManufactureBOMImportExport()
                        oImport.Show()

                    Case "InventoryVendors"
                        Dim oImport As New InvImportExportVend()
                        oImport.Show()

                    Case "Pricelists"
                        Dim oImport As New InvPricelistsImportExport()
                        oImport.Show()

                    Case "PricelistsCombined"
                        Dim oImport As New InvPricelistsImportExportCombined()
                        oImport.Show()

                    Case "ContainerItems"
                        Dim oImport As New InvContainerItemsImportExport()
                        oImport.Show()

                    Case "SalesData"
                        Dim oImImportExportS As New frmSalesImportExport()
                        oImImportExportS.Show()

                    Case "SerialNumbers"
                        Dim oImport As New SerialNumberImportExport()
                        oImport.Show()

                    Case "FixedAssets"
                        Dim oImport As New AssetsImportExport()
                        oImport.Show()

                    Case "ItemDescription"
                        Dim oImport As New frmItemDescriptionImportExport()
                        oImport.Show()

                    Case "Employees"
                        Dim oImport As New winInvImportExportEmp()
                        oImport.Show()
                    Case "StatusTypes"
                        ' Status types and reason codes follow the guarded pattern: no open
                        ' windows, a modal editor, then a refresh of all forms.
                        If mSystemVariables.MainForm.OpenFormsCount() > 0 Then
                            Throw New InvalidUserOperationException("Can't change Status Types with windows open. Please close all windows and try again.")
                        End If
                        Dim oStatusTypes As New ControlPanel.DocumentStatusTypes()
                        oStatusTypes.ShowDialog()
                        mSystemVariables.MainForm.RefreshAllForms()
                    Case "ReasonCodes"
                        If mSystemVariables.MainForm.OpenFormsCount() > 0 Then
                            Throw New InvalidUserOperationException("Can't change Reason Codes with windows open. Please close all windows and try again.")
                        End If
                        Dim oReasonCodes As New ControlPanel.ReasonCodes()
                        oReasonCodes.ShowDialog()
                        mSystemVariables.MainForm.RefreshAllForms()
                    Case "PastelPartnerDataImporter"
                        ' Builds the importer's command line as /name=value switches from the
                        ' stored connection settings. Spaces in the company name become "<<>>" so
                        ' the name stays a single argument.
                        Dim str As String = "/database=" & mSystemVariables.PL_PCDatabase
                        str = str & " /serverlocation=" & mSystemVariables.PL_PCServerLocation
                        str = str & " /portstring=" & mSystemVariables.PL_PCPortString
                        str = str & " /userid=" & mSystemVariables.PL_PCUserName
                        str = str & " /password=" & mSystemVariables.PL_PCPassword
                        str = str & " /companyname=" & Palladium.Common.Settings.mSysVariables.PL_CurrentCompanyName.Replace(" ", "<<>>")
                        ' Starts the importer executable from the application folder and returns
                        ' without waiting for it.
                        Process.Start(Application.StartupPath & "\PalladiumDataImporterPremium.exe", str)

                    Case "PastelPartnerDataExtractor"

                        Dim oEx As New frmImportPastelConvWizard
                        oEx.ShowDialog(Me)
                        mSystemVariables.MainForm.RefreshAllForms()
                        ' After the conversion wizard closes and forms are refreshed, control
                        ' jumps to label 150 in the Check Data Integrity case.
                        GoTo 150
270:
                        Dim lngLinkedCount As Long = 0
                        Try
                            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                            ' Counts ledger accounts flagged as linked, on the shared connection,
                            ' which the Finally closes again.
                            lngLinkedCount = CLng(New SqlCommand("SELECT COUNT(intGLNumber) FROM tblAccounts WHERE bitIsLinkedAccount = 1", mSystemVariables.cn).ExecuteScalar)
                        Catch ex As Exception
                            mSystemVariables.ErrorDialog.Show(ex, Me)
                            Exit Sub
                        Finally
                            Try
                                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                            Catch
                            End Try
                        End Try
                        ' With no linked account, control jumps to label 170 in the Terms case.
                        If lngLinkedCount = 0 Then GoTo 170

                    Case "Countries"
                        ' Countries, tender types and job titles use the same guard, modal editor
                        ' and refresh as the other list editors.
                        If mSystemVariables.MainForm.OpenFormsCount() > 0 Then
                            Throw New InvalidUserOperationException("Can't change Country Display Names with windows open. Please close all windows and try again.")
                        End If
                        Dim oCountryDisplay As New CountryDisplayNames()
                        oCountryDisplay.ShowDialog()
                        mSystemVariables.MainForm.RefreshAllForms()

                    Case "PaymentTypes"
                        If mSystemVariables.MainForm.OpenFormsCount() > 0 Then
                            Throw New InvalidUserOperationException("Can't change Tender Types with windows open. Please close all windows and try again.")
                        End If
                        Dim oPaymentTypes As New TenderTypes()
                        oPaymentTypes.ShowDialog()
                        mSystemVariables.MainForm.RefreshAllForms()

                    Case "JobTitles"
                        If mSystemVariables.MainForm.OpenFormsCount() > 0 Then
                            Throw New InvalidUserOperationException("Can't change Job Titles with windows open. Please close all windows and try again.")
                        End If

                        Dim ojobTitles As New JobTitles()
                        ojobTitles.ShowDialog()
                        mSystemVariables.MainForm.RefreshAllForms()

                    Case "ContractBillInvoice"
                        ' Contract billing invoices and inventory images are imported in modeless
                        ' windows with no guard.
                        Dim oContractBill As New ImportExportContractBillInvoice
                        oContractBill.Show()

                    Case "LoadInventoryImage"
                        Dim oImports As New InvImportImages
                        oImports.Show()

                    Case "POApprovalsSetup"
                        Dim frmPOAppSetup As New ClPOApprovers
                        ' Uses the project's default instance of frmPOAppSetup, so a second
                        ' double-click brings the existing window to the front instead of opening
                        ' another.
                        If My.Forms.frmPOAppSetup.Visible Then

                            My.Forms.frmPOAppSetup.BringToFront()
                        Else

                            My.Forms.frmPOAppSetup.Show()

                        End If

                    Case "ReportDesigner"
                        ' The report designer must be in the application folder. Otherwise the
                        ' user gets an error that names that folder.
                        If My.Computer.FileSystem.FileExists(Application.StartupPath & "\Palladium Report Designer.exe") Then
                            Process.Start(Application.StartupPath & "\Palladium Report Designer.exe")
                        Else
                            Throw New InvalidUserOperationException("Can't find ''Palladium Report Designer.exe'' in " & Application.StartupPath & ".")
                        End If

                    Case "AccountBudgets"
                        Dim oAccBudget As New AcctMultiBudgetImportExport
                        oAccBudget.Show()

                    Case "DepartmentBudgets"
                        Dim oAccBudget As New DeptMultiBudgetImportExport
                        oAccBudget.Show()

                    Case "GAAPIntegration"
                        ' GAAPIntegration gets a new view model each time and, like the password
                        ' policy and abbreviations windows, is shown modeless.
                        Dim optionsView = New GAAPIntegration(New GAAPIntegrationViewModel())
                        optionsView.Show()

                    Case "PasswordPolicy"
                        Dim PasswordView = New Global.Palladium.ControlPanel.PasswordPolicy()
                        PasswordView.Show()

                    Case "Abbreviations"
                        Dim frmAbb As New Global.Palladium.Views.ControlPanel.Abbreviations
                        frmAbb.Show()

                End Select

            Catch ex As Exception
                ' The single handler for every case: guard exceptions and unexpected errors are
                ' both shown here, with this form as owner.
                mSystemVariables.ErrorDialog.Show(ex, Me)
            End Try


        End If
    End Sub

End Class
End Namespace
