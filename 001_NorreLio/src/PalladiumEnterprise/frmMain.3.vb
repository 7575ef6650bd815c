' Startup and account-setup code for the main form. The constructor sets the startup flags, shows
' the splash screen and creates a WPF Application, so WPF components can run inside this Windows
' Forms program. SetAccountClassAndType works on the GL segment setups for segment 1. Where a row
' lacks its account class, type or group code, it copies the value from the first account matching
' the segment code, saves each row and can push the values down to matching accounts. Both passes
' share the form's dal and cn, and they open and close the connection for each record. The idle
' handler starts session-timeout handling.
Imports System.ComponentModel
Imports Palladium.DAL
Imports Palladium.Common.[Shared]

Namespace NorreLio.PalladiumEnterprise
    Partial Public Class frmMain
        Inherits System.Windows.Forms.Form

#Region "Constructors"

        Public Sub New()
            SystemVariables.IsHybridApplication = True
            DevExpress.Xpf.Core.ClearAutomationEventsHelper.IsEnabled = False
            InitializeComponent()
            blnBPToolsMode = False
            blnMainLoading = True
            blnCompanyIsExclusiveMode = False
            ' The splash form is shown before the WPF and Yodlee setup runs, so its wait text is
            ' visible while startup continues.
            mySplForm = New frmSplash
            mySplForm.Show()
            mySplForm.lblWaitText.Text = "Checking Product Registration..."

            Dim app As New System.Windows.Application
            ' With OnExplicitShutdown, the WPF application ends only when Shutdown is called, not
            ' when a WPF window closes.
            app.ShutdownMode = System.Windows.ShutdownMode.OnExplicitShutdown
            Global.Palladium.ViewModels.YodleeIntegrationViewModel.ConfigureDurableLinkingServices()
            ' Processes pending Windows Forms messages so the splash screen can paint its text
            ' before the constructor returns.
            Application.DoEvents()
        End Sub

#End Region 'Constructors

#Region "Methods"

        Private Sub SetAccountClassAndType()
            ' The DAL is rebuilt from the current connection string on every call.
            dal = New DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)

            Dim objAccountsLegend As New clAcctLegend(False, Nothing)
            Dim ocriteria As New GLSegmentSetup
            ' Only setups belonging to segment 1 are loaded and repaired.
            ocriteria.intSegmentId = 1
            Dim objGLSegmentSetups As BindingList(Of GLSegmentSetup) = dal.GLSegmentSetup_Search(ocriteria)
            Dim hasNullRecord As Boolean = False
            ' Any row missing one of the three values marks the set for repair. When every row is
            ' complete, the method changes nothing.
            For Each rec As GLSegmentSetup In objGLSegmentSetups
                If rec.intAccClass.HasValue AndAlso rec.intAccType.HasValue AndAlso rec.intGroupCode.HasValue Then
                    Continue For
                End If
                hasNullRecord = True
            Next
            If hasNullRecord = True Then
                Dim transaction As SqlClient.SqlTransaction = Nothing
                ' The accounts are read once, outside any transaction, and reused for every
                ' segment in the first pass.
                Dim objAccounts As BindingList(Of Account) = dal.Accounts_SelectAll
                Dim objAccNumbers As List(Of Account) = Nothing

                ' The first pass only fills the missing values on the in-memory objects and keeps
                ' the ones already set. For example, a row with a class but no type takes only the
                ' type from the first matching account.
                For Each objG As GLSegmentSetup In objGLSegmentSetups
                    Try
                        ' The Finally block closes the connection after each record, so each
                        ' iteration reopens it.
                        If cn.State <> ConnectionState.Open Then cn.Open()
                        transaction = cn.BeginTransaction()

                        If objAccounts IsNot Nothing And objAccounts.Count > 0 Then
                            objAccNumbers = clCommonFunctions.GetAllAccountsFromAccountNumberSegmentCode(dal, objG.strCode, objAccounts, cn, transaction)

                            If objAccNumbers IsNot Nothing And objAccNumbers.Count > 0 Then
                                If Not objG.intAccClass.HasValue Then
                                    objG.intAccClass = objAccNumbers(0).intAccClass
                                End If
                                If Not objG.intAccType.HasValue Then
                                    objG.intAccType = objAccNumbers(0).intAccType
                                End If
                                If Not objG.intGroupCode.HasValue Then
                                    objG.intGroupCode = objAccNumbers(0).intGroupCode
                                End If
                            End If
                        End If
                    Catch ex As Exception
                        ' The error is shown and the loop moves on to the next segment.
                        mSystemVariables.ErrorDialog.Show(ex, Me.ParentForm, False)
                    Finally
                        If cn.State <> ConnectionState.Closed Then
                            cn.Close()
                        End If
                    End Try
                Next
                ' The second pass saves every row that has both a code and a description,
                ' including rows that were already complete. Rows missing either one are skipped.
                For Each RecObject As GLSegmentSetup In objGLSegmentSetups
                    If Not String.IsNullOrEmpty(RecObject.strCode) AndAlso Not String.IsNullOrEmpty(RecObject.strDescription) Then
                        Try
                            transaction = Nothing
                            If cn.State <> ConnectionState.Open Then cn.Open()
                            ' Each row gets its own transaction, so a failure rolls back only that
                            ' row's save and account updates.
                            transaction = cn.BeginTransaction()
                            Dim oData As New GLSegmentSetup
                            oData.intSegmentSetupId = RecObject.intSegmentSetupId
                            oData.intSegmentId = 1
                            oData.strCode = RecObject.strCode
                            oData.strDescription = RecObject.strDescription
                            ' Saved rows are always written as non-primary segment 1 entries.
                            oData.bitIsPrimary = False
                            oData.intAccType = RecObject.intAccType
                            oData.intAccClass = RecObject.intAccClass
                            oData.intGroupCode = RecObject.intGroupCode
                            dal.GLSegmentSetup_Save(oData, cn, transaction)

                            ' The accounts are reread on the open connection and transaction, so
                            ' the lookup runs in the same transaction as the save.
                            Dim objAllAccounts As BindingList(Of Account) = dal.Accounts_SelectAll(cn, transaction)
                            Dim objNewAccNumbers As List(Of Account) = Nothing

                            If objAllAccounts IsNot Nothing And objAllAccounts.Count > 0 Then
                                objNewAccNumbers = clCommonFunctions.GetAllAccountsFromAccountNumberSegmentCode(dal, RecObject.strCode, objAllAccounts, cn, transaction)

                                If objNewAccNumbers IsNot Nothing And objNewAccNumbers.Count > 0 Then
                                    ' The matching accounts are replaced by the helper's result
                                    ' for this row's account class.
                                    objNewAccNumbers = clCommonFunctions.GetAllAccountsFromAccountNumberClass(RecObject.intAccClass.Value, objNewAccNumbers)
                                End If

                                ' The question is asked only when the list has entries. Answering
                                ' No skips the account updates, but the segment save is still
                                ' committed.
                                If Not (objNewAccNumbers IsNot Nothing And objNewAccNumbers.Count > 0) OrElse MessageBox.Show("Would you like to Update the Account Class for All Accounts that contain segment (" & RecObject.strCode & ")?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.No Then

                                    For Each objA As Account In objNewAccNumbers
                                        ' Uses .Value on the row's three nullable fields, which
                                        ' the first pass may have just filled.
                                        dal.Accounts_UpdateGroupCodeTypeClass(objA.intGLNumber, RecObject.intGroupCode.Value, RecObject.intAccType.Value, RecObject.intAccClass.Value, cn, transaction)
                                    Next
                                End If
                            End If
1112:
                            ' One commit covers the segment save and all of its account updates.
                            transaction.Commit()
                        Catch ex As Exception
                            If transaction IsNot Nothing Then
                                transaction.Rollback()
                            End If
                            mSystemVariables.ErrorDialog.Show(ex, Me.ParentForm, False)
                        Finally
                            If cn.State <> ConnectionState.Closed Then
                                cn.Close()
                            End If
                        End Try
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Starts timeout handling on user idle, unless a timeout screen is already open or the
        ''' user name is Administrator.
        ''' </summary>
        Private Sub mmf_UserIdle() Handles mmf.UserIdle
            If IsSessionTimeOutScreenOpen = False And mSystemVariables.PL_oCurrentUser.UserName <> "Administrator" Then
                handelSessionTimeOut()
            End If
        End Sub

#End Region 'Methods

    End Class
End Namespace
