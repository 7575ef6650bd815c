' Switches the main window to another company database, then loads that company's settings into
' the shared system variables. SwitchComapny closes open windows and builds a connection to
' "paldb" plus the company key. It runs an evaluation transaction-count check and asks the current
' user for a password when the stored password hashes differ. In separate try blocks it then reads
' company options, currencies, POS options, label names and telephone codes, queues due SMS
' reminders and logs the session in tblDBHist. Each block opens the shared connection cn and
' closes it in a Finally. RevertCompanyConnection points cn back at PL_PCDatabase, which changes
' only after a successful login, so a failed switch leaves the previous company active.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Management
Imports C1.C1Excel
Imports C1.Win.C1Chart
Imports C1.Win.C1Command
Imports C1.Win.C1Ribbon
Imports System.Threading
Imports System.Security.Cryptography
Imports NorreLio.Palladium.Common.Settings
Imports Palladium.BusinessService
Imports Palladium.Common
Imports Palladium.Controls

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Switches to the company whose key is selectedCompany. It returns early, with cn pointed back
    ''' at the previous company, when windows stay open, the user is locked out, the password prompt
    ''' is cancelled, the version check fails, or the login block throws. A cancelled forced
    ''' password change or five wrong passwords end the whole application. Once the login passes,
    ''' most later load failures are shown and the switch carries on.
    ''' </summary>
    Private Sub SwitchComapny(selectedCompany As String)
        Dim acon As clServerSet = New clServerSet(clServerSet.PalladiumApplication.Palladium)
        Dim aoptions As clGlobalSet = New clGlobalSet(clGlobalSet.PalladiumApplication.Palladium)
        Dim strConnection As String
        ' Targets the Master database with a 30 second timeout and MARS. It is used only by the
        ' CheckDatabaseVersion calls below and never for company data.
        strConnection = "Application Name=Palladium;Database=Master;Server=" & acon.ActiveServer.ServerLocation & acon.ActiveServer.PortString & ";User ID=" & acon.ActiveServer.UserName & ";Password=" & acon.ActiveServer.Password & ";Connection Timeout=30;MultipleActiveResultSets=true"

        Try
            ' Closing is tried first and the remaining windows are then counted. Any window that
            ' stays open cancels the switch with a message before the current connection is
            ' touched. Other errors in this block, such as a failing Close, are ignored and the
            ' switch proceeds.
            CloseAllForms()
            If OpenFormsCount() > 0 Then
                Throw New InvalidUserOperationException("Please close all windows before switching companies.")
            End If
            cn.Close()
        Catch ex As InvalidUserOperationException
            ErrorDialog.Show(ex, Me, False)
            Exit Sub
        Catch
        End Try

        Try
            ' Drops the cached lists so that dropdowns are rebuilt for the new company. The chosen
            ' company is saved as LastUsedDatabase before any login has succeeded. If any step
            ' fails, exclusive mode is cleared, its label is hidden, and the switch still goes on.
            InteropHelper.lists = Nothing
            InteropHelper.dtLists = Nothing
            tslServer.Text = acon.ActiveServer.ServerLocation
            aoptions.LastUsedDatabase = selectedCompany
            aoptions.SaveSettings()
        Catch
            lblExclusive.Visible = False
            blnCompanyIsExclusiveMode = False
        End Try

        Try
            If cn.State <> ConnectionState.Closed Then cn.Close()
        Catch
        End Try
        Try
            Dim companydb As String = ""
            ' The database name is the fixed prefix plus the company key, so key "ACME" gives
            ' "paldbACME". The prefix is stripped again for the status bar at the end of the
            ' method.
            companydb = "paldb" & selectedCompany
            Dim strNewConnect As String
            strNewConnect = "Application Name=Palladium;Database=" & companydb & ";Server=" & acon.ActiveServer.ServerLocation & acon.ActiveServer.PortString & ";User ID=" & acon.ActiveServer.UserName & ";Password=" & acon.ActiveServer.Password & ";Connection Timeout=90;"
            ' PL_CurrentConnectionString keeps the literal "Connection Timeout=90;" text, which
            ' the Replace calls depend on as an exact match.
            mSysVariables.PL_CurrentConnectionString = strNewConnect 'Store this for updating database purposes
            ' When the API is available, only its database name is switched. Otherwise the shared
            ' connection string is reset through ManageConnectionString.
            If SharedConstants.IsApiAvail Then
                SharedConstants.APIDatabaseName = companydb
            Else
                Dim connManage As ManageConnectionString = New ManageConnectionString
                connManage.SetConnectionString()
                Dim userDb = New Global.Palladium.DataAccess.Repository.ControlPanel.UserDB()
            End If
            cn = New SqlClient.SqlConnection(strNewConnect)
            ' Swaps in the report timeout, so PL_ReportTimeout 300 yields "Connection
            ' Timeout=300;". At this point the value is still the one held before this switch; the
            ' new company's value is read from tblCoOpts further down, but cn is not rebuilt with
            ' it. This string has no MultipleActiveResultSets, so each reader on cn must be closed
            ' before another command runs.
            cn.ConnectionString = mSysVariables.PL_CurrentConnectionString.Replace("Connection Timeout=90;", "Connection Timeout=" & mSystemVariables.PL_ReportTimeout & ";")
            Dim cuser As clUsers


1:          If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            ' With no install key the install counts as an evaluation. Journal rows are summed
            ' over the current, last-year and history tables, so 200 + 40 + 10 = 250 reaches the
            ' limit. The EvaluationExpiredException thrown here is handled by the outer Catch
            ' further down.
            If Len(mSysVariables.PL_InstallKey) = 0 Then
                Dim lngTrans As Long
                Dim cmdCount As New SqlCommand("SELECT (SELECT COUNT(lngJourID) FROM tblJournal) + (SELECT COUNT(lngJourID) FROM tblJournalLY) + (SELECT COUNT(lngJourID) FROM tblJournalHist)", cn)
                lngTrans = cmdCount.ExecuteScalar
                If lngTrans >= 250 Then
                    Throw New EvaluationExpiredException("Notification of Software Registration.")
                End If
            End If

            Try
                ' cac holds the user record looked up by the session's user name. If that lookup
                ' fails, the error is shown and the switch stops, and the outer Finally closes cn
                ' on the way out.
                Dim cac As clUserShort = Nothing
                Try
                    cac = New clUserShort(mSystemVariables.PL_oCurrentUser.UserName)
                Catch ex As Exception
                    ErrorDialog.Show(ex, Me, False)
                    Exit Sub
                End Try
                ' When the stored hash equals the session user's hash, the password is accepted
                ' for this company without a prompt. Otherwise the user must type it into
                ' frmUserPassword.
                If cac(0).ReadHashedPassword = mSystemVariables.PL_oCurrentUser.ReadHashedPassword Then
                    ' A False result points cn back at the previous company's database and exits.
                    ' PL_PCDatabase has not been changed yet, so it still names the old company.
                    ' The outer Finally closes the reopened connection on the way out.
                    If CheckDatabaseVersion(strConnection) = False Then
                        companydb = mSystemVariables.PL_PCDatabase
                        strNewConnect = "Application Name=Palladium;Database=" & companydb & ";Server=" & acon.ActiveServer.ServerLocation & acon.ActiveServer.PortString & ";User ID=" & acon.ActiveServer.UserName & ";Password=" & acon.ActiveServer.Password & ";Connection Timeout=90;"
                        mSysVariables.PL_CurrentConnectionString = strNewConnect 'Store this for updating database purposes
                        cn = New SqlClient.SqlConnection(strNewConnect)
                        cn.ConnectionString = mSysVariables.PL_CurrentConnectionString.Replace("Connection Timeout=90;", "Connection Timeout=" & mSystemVariables.PL_ReportTimeout & ";")
                        If cn.State <> ConnectionState.Open Then
                            cn.Open()
                        End If
                        Exit Sub
                    End If
                    cuser = New clUsers
                    ' Lockout is tested on the record fetched by user name. A forced password
                    ' change opens ResetPassword, and cancelling it ends the whole application,
                    ' not only the switch. The new password is set on both the session user and
                    ' the stored record before UpdatePassword saves it.
                    If cuser.Item(mSystemVariables.PL_oCurrentUser.UserName).IsLockedOut = True Then
                        MessageBox.Show("This user account is locked out. Please contact your administrator.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        RevertCompanyConnection(acon)
                        Exit Sub
                    ElseIf cuser.Item(mSystemVariables.PL_oCurrentUser.UserName).IsMustChange = True Then
                        Dim rpw As New Global.Palladium.LogIn.ResetPassword(mSystemVariables.PL_oCurrentUser.UserName)
                        If Not rpw.ShowDialog() Then
                            End
                        End If
                        mSystemVariables.PL_oCurrentUser.SetPasswordPlainText = rpw.GetPlainPassword()
                        cuser.Item(mSystemVariables.PL_oCurrentUser.UserName).SetPasswordPlainText = rpw.GetPlainPassword()
                        cuser.UpdatePassword(cuser.Item(mSystemVariables.PL_oCurrentUser.UserName))
                    End If

                    Try
                        cuser.UpdateLastLogon(mSystemVariables.PL_oCurrentUser)

                        ' These values are updated only after a successful login, which makes this
                        ' company the target of later RevertCompanyConnection calls. The session
                        ' user is then replaced with the freshly read record and the company list
                        ' is reloaded. Any failure here is ignored, and values not yet assigned
                        ' keep their previous content.
                        mSystemVariables.PL_PCDatabase = companydb
                        mSystemVariables.PL_PCServerLocation = acon.ActiveServer.ServerLocation
                        mSystemVariables.PL_PCPortString = acon.ActiveServer.PortString
                        mSystemVariables.PL_PCUserName = acon.ActiveServer.UserName
                        mSystemVariables.PL_PCPassword = acon.ActiveServer.Password
                        mSystemVariables.PL_oCurrentUser = cuser.Item(mSystemVariables.PL_oCurrentUser.UserName)
                        LoadCompanies()
                    Catch
                        'pass
                    End Try
                Else
                    ' lngAttempts is declared above the label, so it keeps its count each time
                    ' GoTo jumps back to build and show the password dialog again.
                    Dim lngAttempts As Integer
201:                Dim frmUserPass As New frmUserPassword
                    frmUserPass.lblUserNameValue.Text = mSystemVariables.PL_oCurrentUser.UserName
                    ' Cancelling the dialog points cn back at the previous company and exits
                    ' without counting an attempt.
                    If frmUserPass.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                        companydb = mSystemVariables.PL_PCDatabase
                        strNewConnect = "Application Name=Palladium;Database=" & companydb & ";Server=" & acon.ActiveServer.ServerLocation & acon.ActiveServer.PortString & ";User ID=" & acon.ActiveServer.UserName & ";Password=" & acon.ActiveServer.Password & ";Connection Timeout=90;"
                        mSysVariables.PL_CurrentConnectionString = strNewConnect 'Store this for updating database purposes
                        cn = New SqlClient.SqlConnection(strNewConnect)
                        cn.ConnectionString = mSysVariables.PL_CurrentConnectionString.Replace("Connection Timeout=90;", "Connection Timeout=" & mSystemVariables.PL_ReportTimeout & ";")
                        If cn.State <> ConnectionState.Open Then
                            cn.Open()
                        End If
                        Exit Sub
                    End If
                    ' A correct typed password goes through the same version check and fallback as
                    ' the matching-hash branch above.
                    If cac(0).TestPasswordMatches(frmUserPass.txtPassword.Text) = True Then
                        If CheckDatabaseVersion(strConnection) = False Then
                            companydb = mSystemVariables.PL_PCDatabase
                            strNewConnect = "Application Name=Palladium;Database=" & companydb & ";Server=" & acon.ActiveServer.ServerLocation & acon.ActiveServer.PortString & ";User ID=" & acon.ActiveServer.UserName & ";Password=" & acon.ActiveServer.Password & ";Connection Timeout=90;"
                            mSysVariables.PL_CurrentConnectionString = strNewConnect 'Store this for updating database purposes
                            cn = New SqlClient.SqlConnection(strNewConnect)
                            cn.ConnectionString = mSysVariables.PL_CurrentConnectionString.Replace("Connection Timeout=90;", "Connection Timeout=" & mSystemVariables.PL_ReportTimeout & ";")
                            If cn.State <> ConnectionState.Open Then
                                cn.Open()
                            End If
                            Exit Sub
                        End If

                        cuser = New clUsers
                        ' In this branch the session user is replaced before the lockout test, so
                        ' a locked-out account leaves PL_oCurrentUser holding the reloaded record.
                        mSystemVariables.PL_oCurrentUser = cuser.Item(mSystemVariables.PL_oCurrentUser.UserName)
                        If mSystemVariables.PL_oCurrentUser.IsLockedOut = True Then
                            MessageBox.Show("This user account is locked out. Please contact your administrator.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            RevertCompanyConnection(acon)
                            Exit Sub
                        Else
                            If mSystemVariables.PL_oCurrentUser.IsMustChange = True Then
                                Dim rpw As New Global.Palladium.LogIn.ResetPassword(mSystemVariables.PL_oCurrentUser.UserName)
                                If Not rpw.ShowDialog() Then
                                    End
                                End If
                                mSystemVariables.PL_oCurrentUser.SetPasswordPlainText = rpw.GetPlainPassword()
                                cuser.Item(mSystemVariables.PL_oCurrentUser.UserName).SetPasswordPlainText = rpw.GetPlainPassword()
                                cuser.UpdatePassword(cuser.Item(mSystemVariables.PL_oCurrentUser.UserName))
                            End If
                        End If

                        Try
                            cuser.UpdateLastLogon(mSystemVariables.PL_oCurrentUser)

                            ' Builds the same name as companydb above, the "paldb" prefix plus the
                            ' key.
                            mSystemVariables.PL_PCDatabase = "paldb" & selectedCompany
                            mSystemVariables.PL_PCServerLocation = acon.ActiveServer.ServerLocation
                            mSystemVariables.PL_PCPortString = acon.ActiveServer.PortString
                            mSystemVariables.PL_PCUserName = acon.ActiveServer.UserName
                            mSystemVariables.PL_PCPassword = acon.ActiveServer.Password
                            mSystemVariables.PL_oCurrentUser = cuser.Item(mSystemVariables.PL_oCurrentUser.UserName)
                            LoadCompanies()
                        Catch
                            'pass
                        End Try
                    Else
                        ' Counts wrong entries. Tries 1 to 4 show a message and jump back to the
                        ' dialog. The fifth wrong password locks the account and ends the
                        ' application.
                        lngAttempts += 1
                        If lngAttempts < 5 Then
                            MessageBox.Show("Password entered is incorrect.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            frmUserPass.txtPassword.Text = ""
                            frmUserPass.txtPassword.Focus()

                            GoTo 201
                        Else
                            ' cuser is assigned only on the success paths above, so it is created
                            ' here when still Nothing.
                            If cuser Is Nothing Then cuser = New clUsers
                            cuser.LockoutUser(cuser.Item(mSystemVariables.PL_oCurrentUser.UserName))
                            MessageBox.Show("You have exceeded the maximum login attempts. The application will now exit.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            cn.Close()
                            End
                        End If
                    End If
                End If
                Try
                    ' Passes the user name to the WPF view models; failures here are ignored.
                    Global.Palladium.ViewModels.HelperClasses.SetCommonVariables.SetUserData(mSystemVariables.PL_oCurrentUser.UserName)
                Catch ex As Exception
                End Try
            Catch ex As Exception
                ErrorDialog.Show(ex, Me, False)
                Exit Sub
            End Try

        Catch ex As DatabaseUpgradedException
            ' A DatabaseUpgradedException from the steps above is shown, and the user may start an
            ' online update check. cn is then pointed back at the previous company before exiting.
            ErrorDialog.Show(ex, Me, False)
            If MessageBox.Show("Would you like to go online and check for software updates now?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                mThreadB.CheckForUpdates(False)
            End If
            RevertCompanyConnection(acon)
            Exit Sub
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
            ' The evaluation notice only informs; the company still opens after it.
            If Not TypeOf ex Is EvaluationExpiredException Then
                RevertCompanyConnection(acon)
                Exit Sub
            End If
        Finally
            ' Runs on every exit from the block above, including the Exit Sub paths, so cn is
            ' closed whenever control leaves it. Errors while closing are ignored.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            ' Per-user settings for the session user are read on the newly opened connection, and
            ' then the session dates are loaded.
            mSysVariables.PL_UserSettings = New clUserSet(cn, mSystemVariables.PL_oCurrentUser.IsDefaultUser, mSystemVariables.PL_oCurrentUser.UserName)
            LoadSessionDates()
            'Get global transaction options
            Dim cmdOptions As New SqlCommand("SELECT bitTransFuture FROM tblCoOpts", cn)
            Dim blnFutureOn As Boolean = cmdOptions.ExecuteScalar()

            'The dateMaximumAllowed can then change - allow all forms where you will be able to select
            'only dates from the Current Year.
            If blnFutureOn = False Then
                ' With future transactions off, entry dates stop at the session date. With them
                ' on, dates may run to the end of the current year.
                mSysVariables.dteMaximumAllowed = mSysVariables.dteSessionDate
            Else
                mSysVariables.dteMaximumAllowed = mSysVariables.dteCurrentYearEnds
            End If

            Try
                Dim sqlCmd As SqlClient.SqlCommand
                ' The history flag is read separately, and NULL counts as off.
                sqlCmd = New SqlClient.SqlCommand("SELECT ISNULL(blnHistoryOn,0) FROM tblHistoryOn", cn)
                mSystemVariables.PL_HistoryOn = sqlCmd.ExecuteScalar
                ' The first 22 columns are read by position and the rest by name, so the select
                ' list order must match the dr(0) to dr(21) assignments. ISNULL supplies defaults
                ' for some flags; intGLMode, for example, falls back to 1. A NULL in a column
                ' without ISNULL fails its assignment and drops into the fallback below.
                sqlCmd = New SqlClient.SqlCommand("SELECT ISNULL(bitSortInvDesc,0),ISNULL(intGLMode,1),ISNULL(intSpellMode,0),ISNULL(bitAutoApplyCreditNotes,0),ISNULL(bitUDFinCat,0),ISNULL(bitCreditRequestActive,0),ISNULL(bitItemNumConvActive,0),ISNULL(intARCreateReturn,0),ISNULL(intAPCreateReturn,0),bitCurrencyHasDecimal,intReportTimeout,intReportTimeoutVPN,bitDisableAirtime,ISNULL(bitARCompoundedInt,1),ISNULL(bitARDelAdvSO,0),bitNonIntegrated,bitWHAutoIssuePT,bitWHAutoPrintPT,bitManStandardCost,bitAllowBin,bitIREmpMandatory,bitIRIssueToInvoice,bitIRNonBudgetApproval,bitIsVendAttchEmailPassword,bitIsCustAttchEmailPassword,bitIsCreditNoteApprovalsActivated,bitIsGeneralLedgerJournalApprovalsActivated,ISNULL(intWHOverPicking,0) AS intWHOverPicking FROM tblCoOpts", cn)
                Using dr = sqlCmd.ExecuteReader()
                    ' If tblCoOpts has several rows, each overwrites the last, so the final row
                    ' read wins.
                    Do While dr.Read()
                        mSystemVariables.PL_InvSortDescription = dr(0)
                        mSysVariables.PL_JournalConsolidation = dr(1)
                        mSysVariables.PL_CurrentSpellCheckDictionary = dr(2)
                        mSystemVariables.PL_AutoApplyCreditNotes = dr(3)
                        mSystemVariables.PL_UserDefinedFinancialCategory = dr(4)
                        mSystemVariables.PL_CreditRequestActive = dr(5)
                        mSystemVariables.PL_ItemNumConvention = dr(6)
                        mSystemVariables.PL_ARCreateReturn = dr(7)
                        mSystemVariables.PL_APCreateReturn = dr(8)
                        ' True gives 2 decimal places and False gives 0.
                        mSystemVariables.PL_CurrencyDecimal = IIf(dr(9), 2, 0)
                        ' In VPN mode the separate VPN timeout column is used for reports.
                        If mSysVariables.PL_VPNModeOn = False Then
                            mSystemVariables.PL_ReportTimeout = dr(10)
                        Else
                            mSystemVariables.PL_ReportTimeout = dr(11)
                        End If
                        mSystemVariables.PL_VoucherIntegrationDisabled = dr(12)
                        mSystemVariables.PL_CompoundedInterest = dr(13)
                        mSystemVariables.PL_DAFromSO = dr(14)
                        mSystemVariables.PL_NonIntegratedStock = dr(15)
                        mSystemVariables.PL_AutoIssuePT = dr(16)
                        mSystemVariables.PL_AutoPrintPT = dr(17)
                        mSystemVariables.PL_ManStandardCost = dr(18)
                        mSystemVariables.PL_BinAllow = dr(19)
                        mSystemVariables.PL_IREmpMandatory = dr(20)
                        mSystemVariables.PL_IRIssueToInvoice = dr(21)
                        mSystemVariables.PL_NonBudgetItemRefNo = dr("bitIRNonBudgetApproval")
                        mSystemVariables.PL_IsVendAttchEmailPassword = dr("bitIsVendAttchEmailPassword")
                        mSystemVariables.PL_IsCustAttchEmailPassword = dr("bitIsCustAttchEmailPassword")
                        Global.Palladium.Common.[Shared].SystemVariables.PL_IsCreditNoteApprovalsActivated = dr("bitIsCreditNoteApprovalsActivated")
                        Global.Palladium.Common.[Shared].SystemVariables.PL_IsGeneralLedgerJournalApprovalsActivated = dr("bitIsGeneralLedgerJournalApprovalsActivated")
                        ' Any nonzero intWHOverPicking counts as enabled, so 2 becomes True. The
                        ' value is written to both the form-side and the shared variables.
                        mSystemVariables.PL_WHOverPicking = CBool(dr("intWHOverPicking"))
                        Global.Palladium.Common.[Shared].SystemVariables.PL_WHOverPicking = CBool(dr("intWHOverPicking"))

                    Loop
                    dr.Close()
                End Using
            Catch ex As Exception
                ' Fallback when any read above fails. Only the fields listed here are reset, so
                ' the others keep whatever they held before the failure. PL_HistoryOn becomes
                ' False even if it had already been read.
                mSystemVariables.PL_HistoryOn = False
                mSystemVariables.PL_InvSortDescription = False
                mSystemVariables.PL_AutoApplyCreditNotes = False
                mSystemVariables.PL_UserDefinedFinancialCategory = False
                mSystemVariables.PL_CreditRequestActive = False
                mSysVariables.PL_JournalConsolidation = mEnums.PL_LedgerConsolidationMode.FullLedger
                mSystemVariables.PL_ItemNumConvention = False
                mSystemVariables.PL_ARCreateReturn = 0
                mSystemVariables.PL_APCreateReturn = 0
                mSystemVariables.PL_CompoundedInterest = True
                mSystemVariables.PL_DAFromSO = False
                mSystemVariables.PL_ManStandardCost = False
                Global.Palladium.Common.[Shared].SystemVariables.PL_IsCreditNoteApprovalsActivated = False
                Global.Palladium.Common.[Shared].SystemVariables.PL_IsGeneralLedgerJournalApprovalsActivated = False
            End Try
            ' Any non-home currency row turns multicurrency on, and any department row below turns
            ' departments on.
            Dim sqlMultiCurrencyCount As New SqlClient.SqlCommand("SELECT COUNT(strCurrency) FROM tblCurrency WHERE bitHome = 0", cn)
            If CInt(sqlMultiCurrencyCount.ExecuteScalar) > 0 Then
                mSystemVariables.PL_MulticurrencyEnabled = True
            Else
                mSystemVariables.PL_MulticurrencyEnabled = False
            End If
            Dim sqlDepartmentCount As New SqlClient.SqlCommand("SELECT COUNT(intDept) FROM tblDepartments", cn)
            If CInt(sqlDepartmentCount.ExecuteScalar) > 0 Then
                mSystemVariables.PL_DepartmentsEnabled = True
            Else
                mSystemVariables.PL_DepartmentsEnabled = False
            End If
            Dim cmdCurr As New SqlClient.SqlCommand("SELECT strCurrency, strCurrName, strCurrSymbol FROM tblCurrency WHERE bitHome = 1", cn)
            Using dr = cmdCurr.ExecuteReader
                ' A missing home currency row, or a missing POS options row below, raises an error
                ' that skips the rest of this block. That includes the cash book status and the
                ' reminders. The shared handler shows the error and the switch goes on.
                If dr.HasRows = False Then
                    Throw New ArgumentException("Home Currency Not Found.")
                End If
                dr.Read()
                mSystemVariables.PL_HomeCurrencyCode = dr(0)
                mSystemVariables.PL_HomeCurrencyName = dr(1)
                mSystemVariables.PL_HomeCurrencySymbol = dr(2)
                dr.Close()
            End Using
            ' Automatic SMS send and receive runs only when SMS is enabled, the user has SMS
            ' messaging, and the company's bitSMSAuto is set. Its failures are shown without
            ' stopping the switch.
            If mSystemVariables.PL_SMSDisabled = False AndAlso mSystemVariables.PL_oCurrentUser.SMSMessages = True Then
                Try
                    Dim cmdAuto As New SqlClient.SqlCommand("SELECT bitSMSAuto FROM tblCoOpts", cn)
                    Dim blnSMSAuto As Boolean = cmdAuto.ExecuteScalar
                    If blnSMSAuto = True Then
                        Dim sg As New clSMSGateway
                        sg.uSendAndReceive()
                    End If
                Catch ex As Exception
                    ErrorDialog.Show(ex, Me, False)
                End Try
            End If
            Dim cmdPOSOpts As New SqlClient.SqlCommand("SELECT bitPOSAIBC, strPosPricelist, bitUsePosPricelist FROM tblPosOpts", cn)
            Using dr = cmdPOSOpts.ExecuteReader
                If dr.HasRows = False Then
                    Throw New ArgumentException("POS options not found.")
                End If
                dr.Read()
                mSystemVariables.PL_POSAIBC = dr(0)
                mSystemVariables.PL_PosPricelist = dr(1)
                mSystemVariables.PL_UsePosPricelist = dr(2)
                dr.Close()
            End Using

            ' intCashStatus is cast directly to the cash book status enum.
            mSystemVariables.PL_CashBookEnabled = CType(New SqlClient.SqlCommand("SELECT intCashStatus FROM tblCoOpts", cn).ExecuteScalar(), mSystemVariables.PL_CashBookStatus)

            '****3.Check Reminders:
            If mSystemVariables.PL_SMSDisabled = False Then
                Try
                    Dim arrSMS As New clSMSReminders
                    ' Selects reminders due today or earlier for customers with a cell phone,
                    ' joined to customers by name. All rows are read into arrSMS and the reader is
                    ' closed before any insert, because cn has no MARS and cannot run a command
                    ' while a reader is open.
                    Dim cmdSMS As New SqlCommand("SELECT tblCustomers.strCellPhone, tblReminders.strMessage, tblReminders.dteNextSend, tblReminders.intFreq, tblReminders.lngID FROM tblCustomers INNER JOIN tblReminders ON tblCustomers.strCustName = tblReminders.strCustName WHERE (tblCustomers.strCellPhone <> '') AND (tblReminders.dteNextSend <= @SQDateToday)", cn)
                    cmdSMS.Parameters.AddWithValue("@SQDateToday", Date.Today)
                    Using dr = cmdSMS.ExecuteReader
                        While dr.Read
                            Dim newSMS As New clSMSReminder
                            newSMS.CellNumber = dr(0)
                            newSMS.Message = dr(1)
                            newSMS.NextSendDate = CDate(dr(2))
                            newSMS.Frequency = dr(3)
                            newSMS.DatabaseID = dr(4)
                            arrSMS.Add(newSMS)
                        End While
                        dr.Close()
                    End Using

                    Dim trnDBTransaction As SqlTransaction = Nothing
                    Try
                        ' One transaction covers every reminder. Each one adds an unsent,
                        ' unprocessed outgoing message marked as sent by "Reminders" and moves its
                        ' next send date on through NewSendDate. Either all due reminders are
                        ' queued and rescheduled or none are.
                        trnDBTransaction = cn.BeginTransaction
                        For i As Integer = 0 To arrSMS.Count - 1
                            Dim add As New SqlCommand("INSERT INTO tblSMSMessages (strCellNumber,strMessage,strSentBy,dteEntered,dteSent,strServerID,bitProcessed,bitReply) VALUES (@strCellNumber,@strMessage,@strSentBy,GetDate(),@dteSent,@strServerID,@bitProcessed,@bitReply)", cn, trnDBTransaction)
                            add.Parameters.AddWithValue("@strCellNumber", arrSMS(i).CellNumber).SqlDbType = SqlDbType.NVarChar
                            add.Parameters.AddWithValue("@strMessage", arrSMS(i).Message).SqlDbType = SqlDbType.NVarChar
                            add.Parameters.AddWithValue("@strSentBy", "Reminders").SqlDbType = SqlDbType.NVarChar
                            add.Parameters.AddWithValue("@dteSent", DBNull.Value).SqlDbType = SqlDbType.SmallDateTime
                            add.Parameters.AddWithValue("@strServerID", "").SqlDbType = SqlDbType.NVarChar
                            add.Parameters.AddWithValue("@bitProcessed", False).SqlDbType = SqlDbType.Bit
                            add.Parameters.AddWithValue("@bitReply", False).SqlDbType = SqlDbType.Bit
                            add.ExecuteNonQuery()

                            '****Next Date update
                            Dim add0 As New SqlCommand("UPDATE tblReminders SET dteNextSend = @SQNextDate WHERE lngID = @SQDataID", cn, trnDBTransaction)
                            add0.Parameters.AddWithValue("@SQNextDate", arrSMS(i).NewSendDate()).SqlDbType = SqlDbType.DateTime
                            add0.Parameters.AddWithValue("@SQDataID", arrSMS(i).DatabaseID).SqlDbType = SqlDbType.BigInt
                            add0.ExecuteNonQuery()
                        Next
                        trnDBTransaction.Commit()
                    Catch ex As Exception
                        Try
                            ' A failed rollback is ignored, and the original exception is rethrown
                            ' to the outer handler, which shows it.
                            If Not trnDBTransaction Is Nothing Then trnDBTransaction.Rollback()
                        Catch
                            'Pass
                        End Try
                        Throw ex
                    End Try
                Catch ex As Exception
                    ErrorDialog.Show(ex, Me, False)
                End Try
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            ' The INSERT has no column list, so the values must follow tblDBHist's column order.
            ' The order is local time, server time, session date, user, machine, and then the
            ' install key, or "Evaluation" when no key is set.
            Dim cmdHist As New SqlCommand("INSERT INTO tblDBHist VALUES (@SQdteLocal,GETDATE(),@SQdteSession,@SQstrUserName,@SQstrMachineName,@SQstrProdID)", cn)
            cmdHist.Parameters.AddWithValue("@SQdteLocal", Now())
            cmdHist.Parameters.AddWithValue("@SQdteSession", mSysVariables.dteSessionDate)
            cmdHist.Parameters.AddWithValue("@SQstrUserName", mSystemVariables.PL_oCurrentUser.UserName).SqlDbType = SqlDbType.NVarChar
            cmdHist.Parameters.AddWithValue("@SQstrMachineName", System.Environment.MachineName).SqlDbType = SqlDbType.NVarChar
            If Len(mSysVariables.PL_InstallKey) > 0 Then
                cmdHist.Parameters.AddWithValue("@SQstrProdID", mSysVariables.PL_InstallKey).SqlDbType = SqlDbType.NVarChar
            Else
                cmdHist.Parameters.AddWithValue("@SQstrProdID", "Evaluation").SqlDbType = SqlDbType.NVarChar
            End If
            cmdHist.ExecuteNonQuery()
            ' Default labels are set first, so blank values or an empty tblCoOptsN leave them in
            ' place.
            mSystemVariables.PL_NameStateProv = "Province"
            mSystemVariables.PL_NamePostal = "Postal"
            mSystemVariables.PL_NameBusinessNo = "Reg No."
            mSystemVariables.PL_NameCheque = "Cheque"
            mSystemVariables.PL_NameCustomer = "Customer"
            mSystemVariables.PL_NameVendors = "Vendor"
            mSystemVariables.PL_NameBuyer = "Buyer"
            mSystemVariables.PL_NameRecord = "Record"
            mSystemVariables.PL_NameOpen = "Open"
            mSystemVariables.PL_NameVendInv = "Vend Inv #"
            mSystemVariables.PL_NameVoucher = "Voucher"
            mSystemVariables.PL_NameDepMethod1 = "Book Value"
            mSystemVariables.PL_NameDepMethod2 = "Tax Value"
            mSystemVariables.PL_NameDepMethod3 = "Depreciation Method 3"
            mSystemVariables.PL_NameDepMethod4 = "Depreciation Method 4"
            mSystemVariables.PL_NameDepMethod5 = "Depreciation Method 5"
            mSystemVariables.PL_NameContact = "Contact"
            mSystemVariables.PL_NameContact2 = "Contact2"
            mSystemVariables.PL_AssetLocationLabel1 = "Building"
            mSystemVariables.PL_AssetLocationLabel2 = "Floor"
            mSystemVariables.PL_AssetLocationLabel3 = "Room"
            mSystemVariables.PL_RptProfitLossAfterTaxLabel = "PROFIT AFTER TAX"
            mSystemVariables.PL_RptProfitLossBeforeTaxLabel = "PROFIT BEFORE TAX"
            mSystemVariables.PL_RptGrossProfitLabel = "GROSS PROFIT"
            mSystemVariables.PL_RptOperatingProfitLabel = "OPERATING PROFIT"
            mSystemVariables.PL_NameCityProv = "City"
            mSystemVariables.PL_NameBuyoutCostEdit = "Buyout Cost Edit"
            mSystemVariables.PL_NameUnitCost = "Unit Cost"
            mSystemVariables.PL_BusinessNoMandatory = False
            mSystemVariables.PL_PostalMandatory = False
            mSystemVariables.PL_StateProvMandatory = False
            mSystemVariables.PL_CityProvMandatory = False

            ' SELECT * is read by position, so the table's column order decides which label each
            ' value fills; columns 25 to 28 are not read. Blank text keeps the default. Values are
            ' trimmed, except the buyer label.
            Dim sqlCmd = New SqlClient.SqlCommand("SELECT * FROM tblCoOptsN", cn)

            Using dr = sqlCmd.ExecuteReader()
                If dr.HasRows = True Then
                    dr.Read()
                    If Len(CStr(dr(0))) > 0 Then
                        mSystemVariables.PL_NameStateProv = CStr(dr(0)).Trim
                    End If
                    If Len(CStr(dr(1))) > 0 Then
                        mSystemVariables.PL_NamePostal = CStr(dr(1)).Trim
                    End If
                    If Len(CStr(dr(2))) > 0 Then
                        mSystemVariables.PL_NameBusinessNo = CStr(dr(2)).Trim
                    End If
                    If Len(CStr(dr(3))) > 0 Then
                        mSystemVariables.PL_NameCheque = CStr(dr(3)).Trim
                    End If
                    If Len(CStr(dr(4))) > 0 Then
                        mSystemVariables.PL_NameCustomer = CStr(dr(4)).Trim
                    End If
                    If Len(CStr(dr(5))) > 0 Then
                        mSystemVariables.PL_NameVendors = CStr(dr(5)).Trim
                    End If
                    If Len(CStr(dr(6))) > 0 Then
                        mSystemVariables.PL_NameRecord = CStr(dr(6)).Trim
                    End If
                    If Len(CStr(dr(7))) > 0 Then
                        mSystemVariables.PL_NameOpen = CStr(dr(7)).Trim
                    End If
                    If Len(CStr(dr(8))) > 0 Then
                        mSystemVariables.PL_NameVendInv = CStr(dr(8)).Trim
                    End If
                    If Len(CStr(dr(9))) > 0 Then
                        mSystemVariables.PL_NameVoucher = CStr(dr(9)).Trim
                    End If
                    If Len(CStr(dr(10))) > 0 Then
                        mSystemVariables.PL_NameDepMethod1 = CStr(dr(10)).Trim
                    End If
                    If Len(CStr(dr(11))) > 0 Then
                        mSystemVariables.PL_NameDepMethod2 = CStr(dr(11)).Trim
                    End If
                    If Len(CStr(dr(12))) > 0 Then
                        mSystemVariables.PL_NameDepMethod3 = CStr(dr(12)).Trim
                    End If
                    If Len(CStr(dr(13))) > 0 Then
                        mSystemVariables.PL_NameDepMethod4 = CStr(dr(13)).Trim
                    End If
                    If Len(CStr(dr(14))) > 0 Then
                        mSystemVariables.PL_NameDepMethod5 = CStr(dr(14)).Trim
                    End If
                    mSystemVariables.PL_StateProvMandatory = dr(15)
                    mSystemVariables.PL_PostalMandatory = dr(16)
                    mSystemVariables.PL_BusinessNoMandatory = dr(17)
                    ' For columns 18 to 21 a NULL restores the built-in label. The other text
                    ' columns go straight through CStr.
                    If IsDBNull(dr(18)) = True Then
                        mSystemVariables.PL_NameContact = "Contact"
                    Else
                        If Len(CStr(dr(18))) > 0 Then
                            mSystemVariables.PL_NameContact = CStr(dr(18)).Trim
                        End If
                    End If
                    If IsDBNull(dr(19)) = True Then
                        mSystemVariables.PL_NameContact2 = "Contact2"
                    Else
                        If Len(CStr(dr(19))) > 0 Then
                            mSystemVariables.PL_NameContact2 = CStr(dr(19)).Trim
                        End If
                    End If
                    If IsDBNull(dr(20)) = True Then
                        mSystemVariables.PL_NameBuyoutCostEdit = "Buyout Cost Edit"
                    Else
                        If Len(CStr(dr(20))) > 0 Then
                            mSystemVariables.PL_NameBuyoutCostEdit = CStr(dr(20)).Trim
                        End If
                    End If
                    If IsDBNull(dr(21)) = True Then
                        mSystemVariables.PL_NameUnitCost = "Unit Cost"
                    Else
                        If Len(CStr(dr(21))) > 0 Then
                            mSystemVariables.PL_NameUnitCost = CStr(dr(21)).Trim
                        End If
                    End If
                    If Len(CStr(dr(22))) > 0 Then
                        mSystemVariables.PL_AssetLocationLabel1 = CStr(dr(22)).Trim
                    End If
                    If Len(CStr(dr(23))) > 0 Then
                        mSystemVariables.PL_AssetLocationLabel2 = CStr(dr(23)).Trim
                    End If
                    If Len(CStr(dr(24))) > 0 Then
                        mSystemVariables.PL_AssetLocationLabel3 = CStr(dr(24)).Trim
                    End If
                    If Len(CStr(dr(29))) > 0 Then
                        mSystemVariables.PL_NameCityProv = CStr(dr(29)).Trim
                    End If
                    mSystemVariables.PL_CityProvMandatory = dr(30)
                    If Len(CStr(dr(31))) > 0 Then
                        mSystemVariables.PL_NameBuyer = CStr(dr(31))
                    End If
                End If
                dr.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

        Try
            ' Refreshes journal codes for the new company. Errors are shown and the switch
            ' continues.
            Dim pjc As New clJournalCodes
            pjc.UpdateJournalCodes()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me, False)
        End Try

        ' This section runs outside any Try, so a failure here propagates to the caller of
        ' SwitchComapny.
        If cn.State <> ConnectionState.Open Then cn.Open()
        Dim cmdCurrency As New SqlClient.SqlCommand("SELECT tblCountries.strTelCode FROM tblCompany INNER JOIN tblCountries ON tblCompany.strCountryCode = tblCountries.strCountryCode", cn)
        Using dr = cmdCurrency.ExecuteReader
            ' When no company country matches, the telephone code is left empty.
            If dr.HasRows Then
                dr.Read()
                mSystemVariables.PL_CountryTelCode = dr(0)
            Else
                mSystemVariables.PL_CountryTelCode = ""
            End If
            dr.Close()
        End Using
        Dim cmdTelCode As New SqlClient.SqlCommand("SELECT strCountryTelCode FROM tblSMSControl", cn)
        Using dr = cmdTelCode.ExecuteReader
            ' When tblSMSControl has no row or a NULL code, the SMS telephone code falls back to
            ' the fixed "+27".
            If dr.HasRows Then
                dr.Read()
                If IsDBNull(dr(0)) = True Then
                    mSystemVariables.PL_SMSTelCode = "+27"
                Else
                    mSystemVariables.PL_SMSTelCode = dr(0)
                End If
            Else
                mSystemVariables.PL_SMSTelCode = "+27"
            End If
            dr.Close()
        End Using
        cn.Close()

        ' Company file buttons appear only when SQL Server runs on this machine. They are enabled
        ' only for users with company file handling rights.
        btnDelete.Visible = blnSQLServerRunningLocally
        btnBackup.Visible = blnSQLServerRunningLocally
        btnRestore.Visible = blnSQLServerRunningLocally
        btnRestoreAs.Visible = blnSQLServerRunningLocally
        btnBackSeperator.Visible = blnSQLServerRunningLocally

        btnSaveAs.Enabled = mSystemVariables.PL_oCurrentUser.CoFileHandling
        btnDelete.Enabled = mSystemVariables.PL_oCurrentUser.CoFileHandling
        btnBackup.Enabled = mSystemVariables.PL_oCurrentUser.CoFileHandling
        btnRestore.Enabled = mSystemVariables.PL_oCurrentUser.CoFileHandling
        btnRestoreAs.Enabled = mSystemVariables.PL_oCurrentUser.CoFileHandling

        CloseAllMDIChildrenForms()

        tvwCo.SelectedNode = tvwCo.Nodes(0)
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        ' Strips the "paldb" prefix from the connection's database name, so "paldbACME" shows as
        ' "ACME". cn keeps its database name while closed.
        tslDB.Text = Mid(cn.Database, Len("paldb") + 1)
        tslUser.Text = mSystemVariables.PL_oCurrentUser.Name
        lblRegCoName.Text = mSysVariables.PL_RegisteredCompanyName
        ' Doubling each "&" stops the label from treating it as a mnemonic prefix, so "Smith & Co"
        ' displays as typed.
        lblRegCoName.Text = lblRegCoName.Text.Replace("&", "&&")
        btnOpen.Text = mSystemVariables.PL_NameOpen
        ' blnMainLoading is cleared before the tree view handler is called directly with no
        ' sender. This refreshes the main view for the root node selected above.
        blnMainLoading = False
        tvwCo_AfterSelect(Nothing, Nothing)

        If mSystemVariables.PL_oCurrentUser.HasAnyDashboards = False Then
            tssDashboard.Visible = False
            tsddDashboard.Visible = False
        Else
            tssDashboard.Visible = True
            tsddDashboard.Visible = True
        End If

        ' -1 marks the AP and AR display criteria as never set. Both become 0 and are saved before
        ' the combo boxes use them as indexes.
        If aoptions.MainDisplayCriteriaAP = -1 Then
            aoptions.MainDisplayCriteriaAP = 0
            aoptions.MainDisplayCriteriaAR = 0
            aoptions.SaveSettings()
        End If

        ' Restores the saved panel sizes. Relative sizing is turned off before each size is
        ' applied, and resizing is re-enabled afterwards.
        pnlLeft.KeepRelativeSize = False
        pnlLeft.Width = aoptions.MainPanelLeftWidth
        pnlLeft.Resizable = True
        pnlRight.KeepRelativeSize = False
        pnlRight.Width = aoptions.MainPanelRigthWidth
        pnlRight.Resizable = True
        pnlBottom.KeepRelativeSize = False
        pnlBottom.Height = aoptions.MainPanelBottomHeight
        pnlBottom.Resizable = True
        ''Don't load combos here due to recursive call of event
        cboDisplayCriteriaAP.SelectedIndex = aoptions.MainDisplayCriteriaAP
        cboDisplayCriteriaAR.SelectedIndex = aoptions.MainDisplayCriteriaAR

        'Cache dropdown lists after change of database
        InteropHelper.blCache = False

        ' Clear customer and vendor cache when switching companies
        InteropHelper.blCustomerCache = False
        ' Clears the cached customer and vendor tables and their last-update markers, so the
        ' previous company's rows are not reused.
        InteropHelper.dtCustomerLastUpdateDateALL = Nothing
        InteropHelper.dtCustomerLastUpdateDateORD = Nothing
        InteropHelper.dtCustomerLastUpdateDateBAL = Nothing
        InteropHelper.dtAllCustomers = Nothing
        InteropHelper.dtOrderedCustomers = Nothing
        InteropHelper.dtBalCustomers = Nothing
        InteropHelper.blVendorCache = False
        InteropHelper.dtVendorLastUpdateDateALL = Nothing
        InteropHelper.dtVendorLastUpdateDateORD = Nothing
        InteropHelper.dtVendorLastUpdateDateBAL = Nothing
        InteropHelper.dtAllVendors = Nothing
        InteropHelper.dtOrderedVendors = Nothing
        InteropHelper.dtBalVendors = Nothing

        ' The WPF views read the opened company's values from SystemVariables (the landing page's
        ' LoadApplication copies them again where it is made).
        Global.Palladium.ViewModels.HelperClasses.SetCommonVariables.GetVariablesValue()
        ' Rebinds the WPF top menu after the shared variables above have been copied, using the
        ' landing page's machine name.
        BindWPFTopMenu(frmWPFLandingPage.MachineName)

    End Sub

    ''' <summary>
    ''' Points cn and PL_CurrentConnectionString back at PL_PCDatabase, the last company whose login
    ''' succeeded, with the same timeout swap. The new connection is left closed for the next user
    ''' of cn to open.
    ''' </summary>
    Private Sub RevertCompanyConnection(acon As clServerSet)
        Dim strNewConnect As String = "Application Name=Palladium;Database=" & mSystemVariables.PL_PCDatabase & ";Server=" & acon.ActiveServer.ServerLocation & acon.ActiveServer.PortString & ";User ID=" & acon.ActiveServer.UserName & ";Password=" & acon.ActiveServer.Password & ";Connection Timeout=90;"
        mSysVariables.PL_CurrentConnectionString = strNewConnect 'Store this for updating database purposes
        cn = New SqlClient.SqlConnection(strNewConnect)
        cn.ConnectionString = mSysVariables.PL_CurrentConnectionString.Replace("Connection Timeout=90;", "Connection Timeout=" & mSystemVariables.PL_ReportTimeout & ";")
    End Sub
End Class
End Namespace
