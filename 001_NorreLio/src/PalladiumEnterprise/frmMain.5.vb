' Manages login sessions and a few main-window procedures. CreateUserSession records one row per
' login in tblUserSession and compares the row count with the licensed user count; when the limit
' is reached or the user is already logged in, it offers a WPF dialog to delete existing sessions,
' or else ends the process. GetPasswordPolicy reads the applied password policy over the shared
' connection cn. The landing-page methods build the WPF landing page once, route its events to
' this form's button handlers, and pass it the company list. ToggleExclusiveMode switches the
' company database between single-user and multi-user mode, retrying with escalating steps, and
' keeps blnCompanyIsExclusiveMode, lblExclusive and the landing page's view model in agreement.
Imports System.Configuration
Imports System.Runtime.InteropServices
Imports NorreLio.PalladiumEnterprise.clsSalesOrderMod
Imports NorreLio.Palladium.Business.Common
Imports Palladium.Common.Shared
Imports System.Data.SqlClient
Imports Palladium.ViewModels
Imports Palladium.Common.Crypto
Imports Palladium.Entities

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region

#Region "User Session Management"

    ''' <summary>
    ''' Registers a session for Username, or ends the application with Environment.Exit(0) when the
    ''' user declines to free a slot. SessionUserName is read as the "already logged in" marker and
    ''' is cleared in Finally, so every call starts from an empty marker.
    ''' </summary>
    Private Sub CreateUserSession(ByVal Username As String)
        Dim objPOSConnection As SqlConnection = Nothing
        Try

            'no session for offline pos
            If _IsOfflinePOSTerminal And Not Global.Palladium.Common.Helpers.CommonFunctions.CheckNet() Then
                ' An offline POS terminal with no network records no session at all.
                Return
            End If

            Dim objClProdSet As New NorreLio.Palladium.Common.Settings.clProdSet(NorreLio.Palladium.Common.Settings.clProdSet.PalladiumApplication.bpSoftware)
            ' The install key is stored globally before any query, because the count and insert
            ' queries bind SystemVariables.InstallKey.
            SystemVariables.InstallKey = CStr(objClProdSet.GetInstallKey())
            If Username = "<Select User Name>" Then
                ' The login list's placeholder entry is treated as the Administrator account.
                Username = "Administrator"
            End If
            Dim SQLConnection = cn

            ' An offline POS terminal that is online writes its session to the POS server, not to
            ' cn. The separate connection is kept in objPOSConnection so Finally can dispose it,
            ' while the shared cn is never disposed here.
            If _IsOfflinePOSTerminal And Global.Palladium.Common.Helpers.CommonFunctions.CheckNet() Then
                Dim strConnectionString = Global.Palladium.ViewModels.HelperClasses.CommonFunction.POSServerConnectionString()
                If String.IsNullOrEmpty(strConnectionString) Then
                    Throw New Exception(ExceptionMessage._233_2_40SQLMessage)
                End If
                SQLConnection = New SqlConnection(strConnectionString)
                objPOSConnection = SQLConnection
            End If

            ' The reader below needs an open connection; cn may already be open from earlier work.
            If SQLConnection.State <> ConnectionState.Open Then SQLConnection.Open()

            Dim cmdtest1 As New SqlCommand("SELECT strUserName, uidSessionID FROM tblUserSession WHERE strUserName = @SQUserName AND uidSessionID IS NOT NULL", SQLConnection)
            cmdtest1.Parameters.AddWithValue("@SQUserName", Username)

            Using rdrtest1 As SqlDataReader = cmdtest1.ExecuteReader
                ' If several rows match, the values from the last row read are kept. No row leaves
                ' SessionUserName empty, which selects the new-session branch.
                While rdrtest1.Read
                    SessionUserName = rdrtest1(0)
                    SessionID = rdrtest1(1)
                End While
                rdrtest1.Close()
            End Using

            'Offline POS
            Dim blnIsOfflinePOSTerminal As Boolean = False
            ' A terminal counts as offline POS when its install key starts with "O" in either
            ' case. An empty key gives an empty first character and False.
            If Mid(CStr(objClProdSet.GetInstallKey), 1, 1).ToUpper = "O" Then
                blnIsOfflinePOSTerminal = True
            End If

            ' No existing session: check the license limit, then insert a new session row.
            If String.IsNullOrEmpty(SessionUserName) Then
                ' Counts every session row for this install key and terminal type, not only this
                ' user's rows.
                Dim cmdCount As New SqlCommand("SELECT COUNT(*) FROM tblUserSession WHERE bitOfflineKey = @IsOfflinePOSOnly AND strInstallKey = @SQInstallKey", SQLConnection)
                cmdCount.Parameters.AddWithValue("@IsOfflinePOSOnly", blnIsOfflinePOSTerminal)
                cmdCount.Parameters.AddWithValue("@SQInstallKey", SystemVariables.InstallKey)
                Using rdrCount As SqlDataReader = cmdCount.ExecuteReader
                    While rdrCount.Read
                        intActivatedUserCount = CDec(rdrCount(0))
                    End While
                    rdrCount.Close()
                End Using

                'Check User Count
                If CStr(objClProdSet.GetInstallKey).Length > 0 Then
                    Try
                        Dim dt As DataTable = objClProdSet.GetUserCount(CStr(objClProdSet.GetInstallKey))
                        If dt.Rows.Count > 0 Then
                            ' The limit is reached when active rows are at least the licensed
                            ' count. For example, LicensedUserCount 5 with 5 rows already prompts,
                            ' and 4 rows does not.
                            If dt.Rows(0)("LicensedUserCount") <= intActivatedUserCount Then
                                'Get DialogResult Result
                                If MessageBox.Show("The Login User Count has Reached the Allowed Software Activated Limit." + vbCrLf + vbCrLf + _
                                         "Would you like to terminate previous session?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                                    ' The view model is built from the connection string it was
                                    ' given, so it lists sessions from the same database the count
                                    ' came from.
                                    Dim vm = New UserSessionListViewModel(SQLConnection.ConnectionString)

                                    'Open View
                                    Dim frm = New Global.Palladium.Views.UserSessionList(vm)
                                    Dim dlgResult = frm.ShowDialog

                                    ' ShowDialog returns a nullable Boolean, so closing the dialog
                                    ' without a result counts as False and ends the application.
                                    If dlgResult.GetValueOrDefault = True Then
                                        ' Check for an answer.
                                        For Each objUser In vm.UsersList.Where(Function(x) x.IsSelected = True)
                                            ' Close previous session
                                            Dim cmdDelete As New SqlCommand("DELETE FROM tblUserSession where strUserName = @Username", SQLConnection)
                                            ' The delete matches on user name, so every session
                                            ' row of each ticked user is removed.
                                            cmdDelete.Parameters.AddWithValue("@Username", objUser.UserName)
                                            cmdDelete.ExecuteNonQuery()
                                        Next
                                    Else
                                        MessageBox.Show("The Login User Count has Reached the Allowed Software Activated Limit." + vbCrLf + vbCrLf + _
                                  "You must terminate previous session first!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        ' Exit ends the process at once. The empty Catch below
                                        ' does not intercept it, so login stops here.
                                        Environment.Exit(0)
                                    End If
                                Else
                                    MessageBox.Show("The Login User Count has Reached the Allowed Software Activated Limit." + vbCrLf + vbCrLf + _
                               "You must terminate previous session first!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Environment.Exit(0)
                                End If
                            End If
                        End If
                    Catch
                    End Try
                End If

                ' A fresh GUID identifies this login's row and is published through
                ' SystemVariables.UserSessionID.
                SessionID = Guid.NewGuid
                Dim cmdInsert As New SqlCommand("INSERT INTO tblUserSession(strUserName, uidSessionID, bitOfflineKey, strInstallKey) VALUES (@strUserName, @SessionID, @IsOfflinePOSOnly, @SQInstallKey)", SQLConnection)
                cmdInsert.Parameters.AddWithValue("@strUserName", Username)
                cmdInsert.Parameters.AddWithValue("@SessionID", SessionID)
                cmdInsert.Parameters.AddWithValue("@IsOfflinePOSOnly", blnIsOfflinePOSTerminal)
                cmdInsert.Parameters.AddWithValue("@SQInstallKey", SystemVariables.InstallKey)
                cmdInsert.ExecuteNonQuery()

                SystemVariables.UserSessionID = SessionID
            Else
                ' This session is already loged in, ask user if you want to reset
                If MessageBox.Show("This user session is already active!" + vbCrLf + vbCrLf + _
                                                         "Would you like to terminate previous session?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                    ' Same user already has a session: the dialog's list is cut down to that
                    ' user's rows, so only their own sessions can be ended.
                    Dim vm = New UserSessionListViewModel(SQLConnection.ConnectionString)
                    Dim objUserList = vm.UsersList
                    ' The list is replaced by a new collection, not filtered in place, so the
                    ' dialog binds to just the matching entries.
                    vm.UsersList = New ObjectModel.ObservableCollection(Of UserEntity)

                    For Each oUsr In objUserList.Where(Function(x) x.UserName = Username)
                        vm.UsersList.Add(oUsr)
                    Next

                    'Open View
                    Dim frm = New Global.Palladium.Views.UserSessionList(vm)
                    Dim dlgResult = frm.ShowDialog
                    If dlgResult.GetValueOrDefault = True Then
                        For Each objUser In vm.UsersList.Where(Function(x) x.IsSelected = True)
                            ' Close previous session
                            Dim cmdDelete As New SqlCommand("DELETE FROM tblUserSession where strUserName = @Username", SQLConnection)
                            cmdDelete.Parameters.AddWithValue("@Username", objUser.UserName)
                            cmdDelete.ExecuteNonQuery()
                        Next
                    Else
                        MessageBox.Show("This user session is already active!" + vbCrLf + vbCrLf + _
                     "You must terminate previous session first!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        Environment.Exit(0)
                    End If
                Else
                    MessageBox.Show("This user session is already active!" + vbCrLf + vbCrLf + _
                     "You must terminate previous session first!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Environment.Exit(0)
                End If

                ' After old sessions are cleared, the license limit is checked again with the same
                ' rules as the new-session path. A new row is then inserted, so the user ends up
                ' with a fresh session ID.
                Dim cmdCount As New SqlCommand("SELECT COUNT(*) FROM tblUserSession WHERE bitOfflineKey = @IsOfflinePOSOnly AND strInstallKey = @SQInstallKey", SQLConnection)
                cmdCount.Parameters.AddWithValue("@IsOfflinePOSOnly", blnIsOfflinePOSTerminal)
                cmdCount.Parameters.AddWithValue("@SQInstallKey", SystemVariables.InstallKey)
                Using rdrCount As SqlDataReader = cmdCount.ExecuteReader
                    While rdrCount.Read
                        intActivatedUserCount = CDec(rdrCount(0))
                    End While
                    rdrCount.Close()
                End Using

                'Check User Count
                If CStr(objClProdSet.GetInstallKey).Length > 0 Then
                    Try
                        Dim dt As DataTable = objClProdSet.GetUserCount(CStr(objClProdSet.GetInstallKey))
                        If dt.Rows.Count > 0 Then
                            If dt.Rows(0)("LicensedUserCount") <= intActivatedUserCount Then
                                'Get DialogResult Result
                                If MessageBox.Show("The Login User Count has Reached the Allowed Software Activated Limit." + vbCrLf + vbCrLf + _
                                   "Would you like to terminate previous session?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

                                    Dim vm = New UserSessionListViewModel(SQLConnection.ConnectionString)
                                    'Open View
                                    Dim frm = New Global.Palladium.Views.UserSessionList(vm)
                                    Dim dlgResult = frm.ShowDialog
                                    If dlgResult.GetValueOrDefault = True Then
                                        For Each objUser In vm.UsersList.Where(Function(x) x.IsSelected = True)
                                            ' Close previous session
                                            Dim cmdDelete As New SqlCommand("DELETE FROM tblUserSession where strUserName = @Username", SQLConnection)
                                            cmdDelete.Parameters.AddWithValue("@Username", objUser.UserName)
                                            cmdDelete.ExecuteNonQuery()
                                        Next
                                    Else
                                        MessageBox.Show("The Login User Count has Reached the Allowed Software Activated Limit." + vbCrLf + vbCrLf + _
                               "You must terminate previous session first!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                        Environment.Exit(0)
                                    End If
                                Else
                                    MessageBox.Show("The Login User Count has Reached the Allowed Software Activated Limit." + vbCrLf + vbCrLf + _
                            "You must terminate previous session first!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Environment.Exit(0)
                                End If
                            End If
                        End If
                    Catch
                    End Try
                End If
                SessionID = Guid.NewGuid
                Dim cmdInsert As New SqlCommand("INSERT INTO tblUserSession(strUserName, uidSessionID, bitOfflineKey, strInstallKey) VALUES (@strUserName, @SessionID, @IsOfflinePOSOnly, @SQInstallKey)", SQLConnection)
                cmdInsert.Parameters.AddWithValue("@strUserName", Username)
                cmdInsert.Parameters.AddWithValue("@SessionID", SessionID)
                cmdInsert.Parameters.AddWithValue("@IsOfflinePOSOnly", blnIsOfflinePOSTerminal)
                cmdInsert.Parameters.AddWithValue("@SQInstallKey", SystemVariables.InstallKey)
                cmdInsert.ExecuteNonQuery()

                SystemVariables.UserSessionID = SessionID
            End If

            ' The connection is closed here only when every step succeeds. After an exception a
            ' shared connection is left in whatever state it reached.
            If SQLConnection.State = ConnectionState.Open Then SQLConnection.Close()
        Catch ex As Exception
            ' Rethrowing passes the error to the caller; Finally still runs and disposes any
            ' POS-server connection.
            Throw ex
        Finally
            ' Clearing the marker keeps a later call from mistaking this user for an already
            ' logged-in one.
            SessionUserName = String.Empty
            If objPOSConnection IsNot Nothing Then objPOSConnection.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Returns the first active applied policy from tblPasswordPolicy. With no such row, the entity
    ''' keeps its default values. An exception falls into the empty Catch, and the function returns
    ''' Nothing.
    ''' </summary>
    Private Function GetPasswordPolicy() As PasswordPolicyEntity
        Try
            Dim passwordpolicies As New PasswordPolicyEntity
            ' Opens the shared cn if needed and leaves it open afterwards.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdPasswordpolicy As New SqlCommand("select top(1) PolicyName,MinLength,MaxLength,NoOfUppercaseLetters,NoOfDigits,NoOfSpecialLetters,PasswordAgeInterval,SessionTimeOutInterval,IsSendEmailOnLogin from tblPasswordPolicy where IsApplied = 1 and IsInactive = 0", cn)

            ' TOP(1) means the loop body runs at most once.
            Using rdrtest2 As SqlDataReader = cmdPasswordpolicy.ExecuteReader
                While rdrtest2.Read
                    passwordpolicies.PolicyName = rdrtest2("PolicyName")
                    passwordpolicies.MinLength = CStr(rdrtest2("MinLength"))
                    passwordpolicies.MaxLength = CStr(rdrtest2("MaxLength"))
                    passwordpolicies.NoOfUppercaseLetters = CInt(rdrtest2("NoOfUppercaseLetters"))
                    passwordpolicies.NoOfDigits = CInt(rdrtest2("NoOfDigits"))
                    passwordpolicies.NoOfSpecialLetters = CInt(rdrtest2("NoOfSpecialLetters"))
                    passwordpolicies.PasswordAgeInterval = CInt(rdrtest2("PasswordAgeInterval"))
                    passwordpolicies.SessionTimeOutInterval = CInt(rdrtest2("SessionTimeOutInterval"))
                    passwordpolicies.IsSendEmailOnLogin = CBool(rdrtest2("IsSendEmailOnLogin"))
                End While
                rdrtest2.Close()
            End Using
            Return passwordpolicies
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Once the main form is shown, it is removed from the taskbar and mySplForm is closed and
    ''' released. Any exception, including one from mySplForm already being Nothing, is ignored.
    ''' </summary>
    Private Sub frmMain_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.ShowInTaskbar = False
        Try
            mySplForm.Close()
            mySplForm = Nothing
        Catch
        End Try
    End Sub

#End Region

#Region "Procedures\Functions"

    ''' <summary>
    ''' Creates the WPF landing page on the first call only. The guard keeps each handler from being
    ''' attached twice, which would make one landing-page event run a button handler twice.
    ''' </summary>
    Public Sub InitilizeWPFLandingPage()
        If IsNothing(frmWPFLandingPage) Then
            frmWPFLandingPage = New Global.Palladium.Views.Home.LandingPage
            ' Each landing-page event is routed to the existing WinForms click handler for the
            ' same action, so both front ends share one code path.
            AddHandler frmWPFLandingPage.EventNewCompany, AddressOf btnNew_Click
            AddHandler frmWPFLandingPage.EventOpenCompany, AddressOf btnOpen_Click
            AddHandler frmWPFLandingPage.EventCopyCompany, AddressOf btnSaveAs_Click
            AddHandler frmWPFLandingPage.EventDeleteCompany, AddressOf btnDelete_Click
            AddHandler frmWPFLandingPage.EventBackupCompany, AddressOf btnBackup_Click
            AddHandler frmWPFLandingPage.EventRestoreCompany, AddressOf btnRestore_Click
            AddHandler frmWPFLandingPage.EventRestoreAsCompany, AddressOf btnRestoreAs_Click
            AddHandler frmWPFLandingPage.EventRefreshCompany, AddressOf btnRefresh_Click
            AddHandler frmWPFLandingPage.EventVPNRefreshCompany, AddressOf btnVPNRefresh_Click
            AddHandler frmWPFLandingPage.EventPriceStockCompany, AddressOf btnPriceCheck_Click
            AddHandler frmWPFLandingPage.EventCalculatorCompany, AddressOf btnCalculator_Click
            AddHandler frmWPFLandingPage.EventCloseWindowsCompany, AddressOf btnCloseWindows_Click
            AddHandler frmWPFLandingPage.EventCloseProject, AddressOf frmMain_FormClosing
            AddHandler frmWPFLandingPage.EventSwitchCompany, AddressOf SwitchComapny
        End If
    End Sub
    ''' <summary>
    ''' Shows the WPF landing page for strMachine. On the first call it creates the page and hides
    ''' this form, so the landing page becomes the visible window.
    ''' </summary>
    Sub BindWPFTopMenu(ByVal strMachine As String)
        If IsNothing(frmWPFLandingPage) Then
            InitilizeWPFLandingPage()
            Hide()
        End If
        frmWPFLandingPage.MachineName = strMachine
        ' The exclusive-mode flag and tools mode are pushed in before LoadApplication, which
        ' receives blnBPToolsMode.
        frmWPFLandingPage.IsExclusiveModeFromFrmMain = blnCompanyIsExclusiveMode
        frmWPFLandingPage.LoadApplication(blnBPToolsMode)
        frmWPFLandingPage.Show()
        frmWPFLandingPage.Activate()
        ' The landing page's switch-company list is copied from the text of each tsddCompany
        ' drop-down item. With no items an empty list is sent, so the page still gets a list.
        If (tsddCompany.DropDownItems.Count > 0) Then
            Dim switchcompanylist As New List(Of String)
            For iCount As Integer = 0 To tsddCompany.DropDownItems.Count - 1
                switchcompanylist.Add(tsddCompany.DropDownItems(iCount).Text)
            Next
            frmWPFLandingPage.LoadSwitchCompanydata(switchcompanylist)

        Else
            Dim switchcompanylist As New List(Of String)
            frmWPFLandingPage.LoadSwitchCompanydata(switchcompanylist)

        End If

    End Sub
    ''' <summary>
    ''' Switches the company database to single-user mode when it is shared, and back to multi-user
    ''' mode when it is exclusive. With AskUser False, the confirmation prompts are skipped.
    ''' </summary>
    Friend Sub ToggleExclusiveMode(ByVal AskUser As Boolean)

        Dim blnErrorOcurred As Boolean = False
        ' Counts retries. 0 is the first try, 1 is after the company-users dialog, and 2 is after
        ' the forced logout.
        Dim intAttempts As Long = 0
        Dim blnKillAllSleepConnection As Boolean = False

        If AskUser = True Then
            If Not blnCompanyIsExclusiveMode Then

                If MessageBox.Show("Setting this company to exclusive (single user) mode will " + _
                                 "prevent other users on the network from gaining access to it " + _
                                 "until you release." + vbNewLine + vbNewLine + mSystemVariables.PL_MessageDisplay, Application.ProductName, MessageBoxButtons.YesNo, _
                                 MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub

            ElseIf MessageBox.Show("Do you wish to release exclusive (single user) mode?", Application.ProductName, _
                               MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then

                Exit Sub

            End If
        End If

' Retry target. Each pass reopens cn, because Finally closes it after every attempt.
startagain:

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            If Not blnCompanyIsExclusiveMode Then

                If blnKillAllSleepConnection Then

                    ' ROLLBACK IMMEDIATE rolls back other connections' open transactions and
                    ' disconnects them, so this form only runs when the user agreed to log out
                    ' existing users. Doubling "]" keeps the database name a valid bracketed
                    ' identifier.
                    Dim cmdAlterDB As New SqlCommand("ALTER DATABASE [" & cn.Database.Replace("]", "]]") & "] SET SINGLE_USER WITH ROLLBACK IMMEDIATE", cn)
                    ' The 15-second timeout makes a blocked switch fail and reach the retry logic
                    ' instead of waiting.
                    cmdAlterDB.CommandTimeout = 15
                    cmdAlterDB.ExecuteNonQuery()

                    lblExclusive.Visible = True
                    blnCompanyIsExclusiveMode = True

                Else
                    ' Without a termination clause, other open connections block the switch until
                    ' the 15-second timeout throws.
                    Dim cmdAlterDB As New SqlCommand("ALTER DATABASE [" & cn.Database.Replace("]", "]]") & "] SET SINGLE_USER", cn)
                    cmdAlterDB.CommandTimeout = 15
                    cmdAlterDB.ExecuteNonQuery()

                    ' The flag and label change only after ALTER DATABASE succeeds, so a failure
                    ' leaves the mode unchanged.
                    lblExclusive.Visible = True
                    blnCompanyIsExclusiveMode = True
                End If

            Else
                ' Releasing exclusive mode uses the command's default timeout.
                Dim cmdAlterDB As New SqlCommand("ALTER DATABASE [" & cn.Database.Replace("]", "]]") & "] SET MULTI_USER", cn)
                cmdAlterDB.ExecuteNonQuery()
                lblExclusive.Visible = False
                blnCompanyIsExclusiveMode = False
            End If


            If Not (frmWPFLandingPage Is Nothing) Then
                ' Keeps the landing page's view model in step with the new mode.
                DirectCast(frmWPFLandingPage.DataContext, Global.Palladium.ViewModels.ViewModels.Home.LandingPageViewModel).IsCompanyIsExclusiveMode = blnCompanyIsExclusiveMode
            End If
            blnErrorOcurred = False

        Catch ex As Exception
            blnErrorOcurred = True
            ' The warning is skipped on the second attempt, because the question asked next
            ' already says exclusive mode could not be obtained.
            If intAttempts <> 1 Then
                MessageBox.Show("Unable to obtain exclusive mode at this time. Please ensure all users are out of the system.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Finally
            Try
                ' Close errors are ignored so they cannot hide the outcome recorded in
                ' blnErrorOcurred.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try

        If blnErrorOcurred Then

            ' First failure: sleeping connections are cleared and the company-users dialog is
            ' shown. Cancelling it stops; accepting it retries once. Second failure: the user is
            ' asked whether to force other users out, and Yes retries with ROLLBACK IMMEDIATE.
            ' Third failure: intAttempts is 2, the warning shows, and no retry follows.
            If intAttempts = 0 Then
                Dim Controlpanelviewmodel As New Global.Palladium.ViewModels.ControlPanel.SetupViewModel(True)
                Controlpanelviewmodel.KillSleepingConnection(cn)

                Dim frm As New Global.Palladium.Views.ControlPanel.CompanyUsers(True)
                If Not frm.ShowDialog.GetValueOrDefault Then
                    Exit Sub
                End If
                intAttempts += 1
                GoTo startagain

            ElseIf intAttempts = 1 Then
                intAttempts += 1
                If MessageBox.Show("Unable to obtain exclusive mode at this time." + vbNewLine + vbNewLine + "Would you like to Automatically Logout Existing Users while obtaining Exclusive Mode?", Application.ProductName, _
                                MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    blnKillAllSleepConnection = True
                    GoTo startagain
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Closes each control hosted in pnlMain. ToList takes a copy first, because closing a child
    ''' removes it from pnlMain.Controls while the loop is still running.
    ''' </summary>
    Private Sub CloseAllMDIChildrenForms()
        Dim frm As Form
        Try
            ' Each control is converted to Form for the loop variable. The first exception,
            ' including a failed conversion, ends the loop and is ignored, so later children stay
            ' open.
            For Each frm In pnlMain.Controls.Cast(Of Control)().ToList()
                frm.Close()
            Next
        Catch

        End Try
    End Sub
#End Region

End Class
End Namespace
