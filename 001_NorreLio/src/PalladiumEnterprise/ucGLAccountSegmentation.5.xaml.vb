' Code-behind for a WPF window where the user defines up to ten GL account segments, each with a
' name, a format and a length, and then maintains the codes for each segment and the accounts
' built from them. A shared click handler reads one segment row, chosen by the button's Tag, and
' opens the segment setups dialog. UpdateAccountNoWithNewSegmentAdd chains several dialogs:
' segment setups, then renumbering the existing accounts inside one transaction, then the account
' builder and account creation, which saves each new account in its own transaction. State is
' shared through objGLSegmentFormatSetup (one name/format/length slot per segment), the dal
' instance, and the shared connection mSystemVariables.cn, which is opened and closed around every
' transaction. OK validates the build length, saves the format, sets Result and closes the window.
#Region " Imports "

Imports System.ComponentModel
Imports devComponents.DotNetBar
Imports System.Windows.Forms.Integration
Imports System.Data.SqlClient
Imports NorreLio.Palladium.Common.Settings.mSystemVariables
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Common.Library
Imports DAL = Palladium.DAL

#End Region

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucGLAccountSegmentation
    Inherits System.Windows.Window

#Region " CustomerSetup "
    ''' <summary>
    ''' Used only as the owner argument passed to ErrorDialog.Show in every error handler of this
    ''' window.
    ''' </summary>
    Dim parentForm As New System.Windows.Forms.Form
#End Region

#Region " Variables "
    ''' <summary>
    ''' Callers read this after the window closes. Only btnOk sets it to True, after the format has
    ''' been saved and the segment-code check has passed; Cancel sets it to False.
    ''' </summary>
    Public Result As Boolean = False

    'Update GL Segment Format
    Dim isFormatUsed As Boolean = False
    ''' <summary>
    ''' Holds the name, format and length for segment slots 1 to 10. ResetGLSegmentFormat blanks one
    ''' slot, and btnOk reads bitIsUsed from it.
    ''' </summary>
    Dim objGLSegmentFormatSetup As New DAL.GLSegmentFormatSetup

    ''' <summary>
    ''' When True, btnOk skips the check that segment codes exist, even if the format is marked as
    ''' used.
    ''' </summary>
    Private _isOpenFromManualCompanySetup As Boolean = False

    ''' <summary>
    ''' Created at construction and created again in UserControl_Loaded, so the connection string in
    ''' effect at load time is the one used from then on.
    ''' </summary>
    Private dal As New DAL.DAL(mSysVariables.PL_CurrentConnectionString)

    Public Property IsOpenFromManualCompanySetup As Boolean
        Get
            Return _isOpenFromManualCompanySetup
        End Get
        Set(ByVal value As Boolean)
            _isOpenFromManualCompanySetup = value
        End Set
    End Property
#End Region

#Region " Constructor "

    Public Sub New()
        InitializeComponent()
    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' Runs the full flow for adding a new segment once accounts exist: enter codes, renumber the
    ''' existing accounts in one transaction, build the new account numbers, then create each
    ''' account. Cancelling or failing at any stage ends the flow at that point.
    ''' </summary>
    Private Sub UpdateAccountNoWithNewSegmentAdd(ByVal segmentId As Integer, ByVal segmentLength As Integer, ByVal segmentFormat As Integer, ByVal segmentName As String, ByVal nudLength As DevExpress.Xpf.Editors.SpinEdit, ByVal txtSegment As System.Windows.Controls.TextBox, ByVal cboFormat As System.Windows.Controls.ComboBox, ByVal chkSegment As System.Windows.Controls.CheckBox)
        Try
            Dim intTransactionCount As Integer
1000:
            ' Reset on every pass, including each return to label 1000. The value is passed to
            ' UpdateGLSegmentFormatSetup and to the builder and create dialogs.
            intTransactionCount = 0
            ' A fresh setups dialog is created on each pass, so codes entered in an earlier,
            ' abandoned pass are not carried over in the grid.
            Dim frmSegmentSetups As New ucGLAccountSegmentSetups
            frmSegmentSetups.btnCancel.IsEnabled = True
            frmSegmentSetups.Open(segmentId, segmentLength, segmentFormat, segmentName)
            frmSegmentSetups.ShowDialog()

            ' Cancel path. If any codes were entered, the row's controls are cleared, the format
            ' is saved if accounts exist, the checkbox is unchecked and the stored codes are
            ' deleted. The slot is then reset and the method returns.
            If Not frmSegmentSetups.Result Then
                '-- Remove the segment codes that were entered
                If CInt(frmSegmentSetups.dgItems.ItemsSource.Count) > 0 Then
                    txtSegment.Text = ""
                    cboFormat.SelectedIndex = -1
                    nudLength.Value = 0
                    Dim accountsDS As BindingList(Of DAL.Account) = dal.Accounts_SelectAll()
                    If accountsDS IsNot Nothing And accountsDS.Count > 0 Then
                        UpdateGLSegmentFormatSetup(True, intTransactionCount)
                    End If
                    chkSegment.IsChecked = False

                    ' Only rows that carry an intSegmentSetupId were stored, so rows without one
                    ' are skipped rather than passed to the delete call.
                    For Each segmentSetup As DAL.GLSegmentSetup In frmSegmentSetups.dgItems.ItemsSource
                        If segmentSetup IsNot Nothing Then
                            If segmentSetup.intSegmentSetupId.HasValue Then
                                dal.GLSegmentSetup_Delete(segmentSetup.intSegmentSetupId.Value)
                            End If
                        End If
                    Next
                End If
                nudLength.Value = 0
                ' Changes only the in-memory objGLSegmentFormatSetup; nothing is written to the
                ' database here.
                ResetGLSegmentFormat(segmentId)
                Exit Sub
            End If

            ' One transaction covers the format update, SaveSegmentData and the renumbering of
            ' accounts. Commit happens only after all three succeed and the update dialog returns
            ' OK.
            Dim trans As SqlTransaction = Nothing
            Try
                ' The shared connection may already be open, so it is opened only when it is not.
                If mSystemVariables.cn.State <> ConnectionState.Open Then
                    mSystemVariables.cn.Open()
                End If
                trans = mSystemVariables.cn.BeginTransaction()

                ' Runs on the same connection and transaction as the writes that follow.
                Dim accounts As BindingList(Of DAL.Account) = dal.Accounts_SelectAll(mSystemVariables.cn, trans)
                If accounts IsNot Nothing And accounts.Count > 0 Then
                    UpdateGLSegmentFormatSetup(True, intTransactionCount, mSystemVariables.cn, trans)
                End If
                SaveSegmentData(segmentId, frmSegmentSetups, mSystemVariables.cn, trans)
                frmSegmentSetups.btnCancel.IsEnabled = True

                '-- Update the Account Numbers with the new segment
                Dim frmUpdateAccounts As New frmGLAccountsUpdateWithNewSegment
                frmUpdateAccounts.ucGLAccountsUpdateWithNewSegment.Open(segmentId, segmentLength, segmentFormat, segmentName, mSystemVariables.cn, trans)
                ' If the update dialog is not confirmed with OK, control jumps back to label 1000
                ' and the segment setups dialog reopens. Finally still runs as control leaves this
                ' Try, closing the connection before a new transaction is begun; no commit has
                ' taken place.
                If frmUpdateAccounts.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then
                    GoTo 1000
                End If

                UpdateAccountNumbersWithNewSegment(frmUpdateAccounts, segmentId, mSystemVariables.cn, trans)
                trans.Commit()
                System.Windows.MessageBox.Show("Account Numbers updated successfully.", System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Information)
            Catch ex As Exception
                Try
                    If trans IsNot Nothing Then
                        trans.Rollback()
                    End If
                    nudLength.Value = 0
                    ResetGLSegmentFormat(segmentId)
                Catch
                End Try
                mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
                Exit Sub
            Finally
                ' Runs after a commit, after a rollback, and on the GoTo jump, so the shared
                ' connection is closed in every case.
                Try
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then
                        mSystemVariables.cn.Close()
                    End If
                Catch
                End Try
            End Try

100:
            '-- Build the Account Numbers from the segments
            Dim frmAccountBuilder As New ucGLAccountBuilderFromSegment
            ' Builds the candidate account numbers from the segments; the last argument is an
            ' empty string.
            frmAccountBuilder.Open(segmentId, segmentLength, segmentFormat, segmentName, intTransactionCount, "")
            frmAccountBuilder.ShowDialog()
            If Not frmAccountBuilder.Result Then
                Exit Sub
            End If

            Dim frmAccountCreate As New ucGLAccountCreateFromSegment
            ' The create dialog is given the builder window itself as an argument, along with the
            ' segment values.
            frmAccountCreate.Open(segmentId, segmentLength, segmentFormat, segmentName, frmAccountBuilder, intTransactionCount)
            frmAccountCreate.ShowDialog()
            If Not frmAccountCreate.Result Then
                Exit Sub
            End If

            '-- Create the Accounts
            For Each account As DAL.Account In frmAccountCreate.dgAccountNumbers.ItemsSource
                Dim accountTrans As SqlTransaction = Nothing
                Try
                    If mSystemVariables.cn.State <> ConnectionState.Open Then
                        mSystemVariables.cn.Open()
                    End If
                    accountTrans = mSystemVariables.cn.BeginTransaction()

                    Dim newAccount As New DAL.Account
                    newAccount.intGLNumber = account.intGLNumber
                    newAccount.strDesc = account.strDesc
                    newAccount.intAccType = account.intAccType
                    newAccount.intGroupCode = account.intGroupCode
                    newAccount.intAccClass = account.intAccClass
                    newAccount.bitInactive = False

                    ' Account classes 1 and 2 mark the account as a bank account; every other
                    ' class gets bitBank False.
                    If account.intAccClass = 2 Or account.intAccClass = 1 Then
                        newAccount.bitBank = True
                    Else
                        newAccount.bitBank = False
                    End If

                    newAccount.bitRecon = account.bitRecon
                    newAccount.bitBudget = account.bitBudget
                    newAccount.strField1 = account.strField1
                    newAccount.strField2 = account.strField2
                    newAccount.strField3 = account.strField3
                    newAccount.strField4 = account.strField4
                    newAccount.strField5 = account.strField5
                    newAccount.strField6 = account.strField6

                    ' Group codes 1 and 2 keep bitAllowCenters. Within those groups, classes 1, 2,
                    ' 11 and 12 keep their cheque number and currency, and all other classes get
                    ' cheque number 1 and the home currency. For example, group 1 with class 5
                    ' gets intCheqNumber 1 and PL_HomeCurrencyCode; group 3 gets centers False,
                    ' cheque 1 and the home currency.
                    If account.intGroupCode = 1 Or account.intGroupCode = 2 Then
                        newAccount.bitAllowCenters = account.bitAllowCenters
                        If account.intAccClass = 2 Or account.intAccClass = 1 Then
                            newAccount.intCheqNumber = account.intCheqNumber
                            newAccount.strCurrency = account.strCurrency
                        ElseIf account.intAccClass = 11 Or account.intAccClass = 12 Then
                            newAccount.intCheqNumber = account.intCheqNumber
                            newAccount.strCurrency = account.strCurrency
                        Else
                            newAccount.intCheqNumber = 1
                            newAccount.strCurrency = mSystemVariables.PL_HomeCurrencyCode
                        End If
                    Else
                        newAccount.bitAllowCenters = False
                        newAccount.intCheqNumber = 1
                        newAccount.strCurrency = mSystemVariables.PL_HomeCurrencyCode
                    End If

                    ' A new account starts with zero balances in both home and foreign amounts,
                    ' marked as unused, and with no link role.
                    newAccount.decOpenBalance = 0
                    newAccount.decBalance = 0
                    newAccount.decLYOpenBalance = 0
                    newAccount.decLYEndBalance = 0
                    newAccount.bitInventory = False
                    newAccount.bitUsed = False
                    newAccount.bitUsedLY = False
                    newAccount.bitLinkREarnings = False
                    newAccount.bitLinkCEarnings = False
                    newAccount.bitLinkAP = False
                    newAccount.bitLinkPurDisc = False
                    newAccount.bitLinkAR = False
                    newAccount.bitLinkSalesDisc = False
                    newAccount.bitLinkAssCosts = False
                    newAccount.bitLinkAdjWriteOff = False
                    newAccount.bitIsLinkedAccount = False
                    newAccount.bitDefBank = False
                    newAccount.bitLinkDeposit = False
                    newAccount.bitLinkPrePay = False
                    newAccount.bitLinkExc = False
                    newAccount.decOpenBalanceF = 0
                    newAccount.decBalanceF = 0
                    newAccount.decLYOpenBalanceF = 0
                    newAccount.decLYEndBalanceF = 0
                    newAccount.bitLinkGRV = False
                    newAccount.bitLinkAddCost = False
                    newAccount.bitLinkDelAdvice = False
                    newAccount.bitLinkWIP = False
                    newAccount.bitLinkManStandardCost = False

                    ' Reconciliation is accepted only for account types 1 and 2, and budgeting
                    ' only for types 4 and 5. A throw here, before Account_Save, skips this account
                    ' entirely.
                    If account.bitRecon Then
                        Select Case account.intAccType
                            Case 1, 2
                            Case Else
                                Throw New ArgumentException("Only Asset and Liability Accounts can be set for reconciliation.")
                        End Select
                    End If

                    If account.bitBudget Then
                        Select Case account.intAccType
                            Case 4, 5
                            Case Else
                                Throw New ArgumentException("Only Revenue and Expense Accounts can be set for budgeting.")
                        End Select
                    End If

                    dal.Account_Save(newAccount)

                    '-- Last Year Accounts
                    If dal.GetAccountsLYCount(account.intGLNumber, mSystemVariables.cn, accountTrans) = 0 Then
                        dal.AccountsLYFromAccounts_Add(account.intGLNumber, mSystemVariables.cn, accountTrans)
                    End If

                    '-- Account History
                    Dim yearIds As ArrayList = dal.AcctHist_SelectAllYearId(mSystemVariables.cn, accountTrans)
                    For i As Integer = 0 To yearIds.Count - 1
                        If dal.GetAccountsHistCount(account.intGLNumber, CType(yearIds(i), Guid), mSystemVariables.cn, accountTrans) = 0 Then
                            dal.AccountsHistFromAccounts_Add(account.intGLNumber, CType(yearIds(i), Guid), mSystemVariables.cn, accountTrans)
                        End If
                    Next

                    ' Reached only when the reconciliation and budget checks and every save above
                    ' succeed.
                    accountTrans.Commit()
                Catch ex As Exception
                    Try
                        If accountTrans IsNot Nothing Then
                            accountTrans.Rollback()
                        End If
                    Catch
                    End Try
                    mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
                Finally
                    Try
                        If mSystemVariables.cn.State <> ConnectionState.Closed Then
                            mSystemVariables.cn.Close()
                        End If
                    Catch
                    End Try
                End Try
            Next

            System.Windows.MessageBox.Show("Accounts created successfully.", System.Windows.Forms.Application.ProductName, System.Windows.MessageBoxButton.OK, System.Windows.MessageBoxImage.Information)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    ''' <summary>
    ''' Blanks one slot: name becomes "", format becomes -1 (the same value SelectedIndex has with
    ''' no selection) and length becomes 0. A segment id outside 1 to 10 leaves the object
    ''' unchanged.
    ''' </summary>
    Private Sub ResetGLSegmentFormat(ByVal intSegmentId As Integer)
        Select Case intSegmentId
            Case 1
                objGLSegmentFormatSetup.strSeg1Name = ""
                objGLSegmentFormatSetup.intSeg1Format = -1
                objGLSegmentFormatSetup.intSeg1Length = 0
            Case 2
                objGLSegmentFormatSetup.strSeg2Name = ""
                objGLSegmentFormatSetup.intSeg2Format = -1
                objGLSegmentFormatSetup.intSeg2Length = 0
            Case 3
                objGLSegmentFormatSetup.strSeg3Name = ""
                objGLSegmentFormatSetup.intSeg3Format = -1
                objGLSegmentFormatSetup.intSeg3Length = 0
            Case 4
                objGLSegmentFormatSetup.strSeg4Name = ""
                objGLSegmentFormatSetup.intSeg4Format = -1
                objGLSegmentFormatSetup.intSeg4Length = 0
            Case 5
                objGLSegmentFormatSetup.strSeg5Name = ""
                objGLSegmentFormatSetup.intSeg5Format = -1
                objGLSegmentFormatSetup.intSeg5Length = 0
            Case 6
                objGLSegmentFormatSetup.strSeg6Name = ""
                objGLSegmentFormatSetup.intSeg6Format = -1
                objGLSegmentFormatSetup.intSeg6Length = 0
            Case 7
                objGLSegmentFormatSetup.strSeg7Name = ""
                objGLSegmentFormatSetup.intSeg7Format = -1
                objGLSegmentFormatSetup.intSeg7Length = 0
            Case 8
                objGLSegmentFormatSetup.strSeg8Name = ""
                objGLSegmentFormatSetup.intSeg8Format = -1
                objGLSegmentFormatSetup.intSeg8Length = 0
            Case 9
                objGLSegmentFormatSetup.strSeg9Name = ""
                objGLSegmentFormatSetup.intSeg9Format = -1
                objGLSegmentFormatSetup.intSeg9Length = 0
            Case 10
                objGLSegmentFormatSetup.strSeg10Name = ""
                objGLSegmentFormatSetup.intSeg10Format = -1
                objGLSegmentFormatSetup.intSeg10Length = 0
        End Select
    End Sub

    ''' <summary>
    ''' Searches using a template whose only field set is intSegmentId. Returns True when at least
    ''' one code row comes back. On error it shows the dialog and returns False, so a failed lookup
    ''' reads the same as having no codes.
    ''' </summary>
    Private Function IsSegmentCodesAvailableFromSegmentId(ByVal segmentId As Integer) As Boolean
        Dim isAvailable As Boolean = False
        Try
            Dim segmentSetup As New DAL.GLSegmentSetup
            segmentSetup.intSegmentId = segmentId
            Dim segmentSetups As BindingList(Of DAL.GLSegmentSetup) = dal.GLSegmentSetup_Search(segmentSetup)
            If segmentSetups IsNot Nothing And segmentSetups.Count > 0 Then
                isAvailable = True
            Else
                isAvailable = False
            End If
            Return isAvailable
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
            Return False
        End Try
    End Function

#End Region

#Region " Events "

    ''' <summary>
    ''' Recreates dal and attaches the segment-string TextChanged handler in code rather than
    ''' through Handles. Then loads the saved format data into the window.
    ''' </summary>
    Private Sub UserControl_Loaded(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs)
        dal = New DAL.DAL(mSysVariables.PL_CurrentConnectionString)

        AddHandler txtSegmentString.TextChanged, AddressOf txtSegmentString_TextChanged

        GetSegmentFormatSetupData()
    End Sub

    ''' <summary>
    ''' Shared by all ten segment buttons. The button's Tag selects which row's length, format and
    ''' name are read; for example, Tag 3 reads nudLength3, cboFormat3 and txtSegment3.
    ''' </summary>
    Private Sub btnGLAccountSetups_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnGLAccountSetups1.Click, btnGLAccountSetups2.Click, btnGLAccountSetups3.Click, btnGLAccountSetups4.Click, btnGLAccountSetups5.Click, btnGLAccountSetups6.Click, btnGLAccountSetups7.Click, btnGLAccountSetups8.Click, btnGLAccountSetups9.Click, btnGLAccountSetups10.Click
        Dim frmGLAccountSegmentSetups As New ucGLAccountSegmentSetups

        Try
            '-- Check The Length >= 30
            If Len(txtSegmentString.Text) > 30 Then
                Throw New InvalidUserOperationException("GL Account Segmentation has exceeded the maximum of 30 characters.")
            End If

            Dim btn As System.Windows.Controls.Button = DirectCast(sender, System.Windows.Controls.Button)
            Dim intSegmentLength As Integer
            Dim intSegmentFormat As Integer
            Dim strSegmentName As String

            If btn IsNot Nothing Then
                Dim glSegmentFormatSetupDS = dal.GLSegmentFormatSetup_SelectAll()

                Dim intSegmentId As Integer = Convert.ToInt32(btn.Tag)

                ' A Tag outside 1 to 10 leaves the length and format at 0 and the name at Nothing,
                ' and those values are still passed to Open.
                Select Case intSegmentId
                    Case 1
                        intSegmentLength = Convert.ToInt32(nudLength1.Value)
                        intSegmentFormat = cboFormat1.SelectedIndex
                        strSegmentName = txtSegment1.Text
                    Case 2
                        intSegmentLength = Convert.ToInt32(nudLength2.Value)
                        intSegmentFormat = cboFormat2.SelectedIndex
                        strSegmentName = txtSegment2.Text
                    Case 3
                        intSegmentLength = Convert.ToInt32(nudLength3.Value)
                        intSegmentFormat = cboFormat3.SelectedIndex
                        strSegmentName = txtSegment3.Text
                    Case 4
                        intSegmentLength = Convert.ToInt32(nudLength4.Value)
                        intSegmentFormat = cboFormat4.SelectedIndex
                        strSegmentName = txtSegment4.Text
                    Case 5
                        intSegmentLength = Convert.ToInt32(nudLength5.Value)
                        intSegmentFormat = cboFormat5.SelectedIndex
                        strSegmentName = txtSegment5.Text
                    Case 6
                        intSegmentLength = Convert.ToInt32(nudLength6.Value)
                        intSegmentFormat = cboFormat6.SelectedIndex
                        strSegmentName = txtSegment6.Text
                    Case 7
                        intSegmentLength = Convert.ToInt32(nudLength7.Value)
                        intSegmentFormat = cboFormat7.SelectedIndex
                        strSegmentName = txtSegment7.Text
                    Case 8
                        intSegmentLength = Convert.ToInt32(nudLength8.Value)
                        intSegmentFormat = cboFormat8.SelectedIndex
                        strSegmentName = txtSegment8.Text
                    Case 9
                        intSegmentLength = Convert.ToInt32(nudLength9.Value)
                        intSegmentFormat = cboFormat9.SelectedIndex
                        strSegmentName = txtSegment9.Text
                    Case 10
                        intSegmentLength = Convert.ToInt32(nudLength10.Value)
                        intSegmentFormat = cboFormat10.SelectedIndex
                        strSegmentName = txtSegment10.Text
                End Select

                ' With no accounts, the format is saved with False before the dialog opens. After
                ' an OK result, if accounts exist, it is saved with True, and the segment data is
                ' then saved without a transaction.
                Dim accountsDS = dal.Accounts_SelectAll()
                If accountsDS Is Nothing Or accountsDS.Count <= 0 Then
                    UpdateGLSegmentFormatSetup(False, 0)
                End If

                frmGLAccountSegmentSetups.Open(intSegmentId, intSegmentLength, intSegmentFormat, strSegmentName)
                If frmGLAccountSegmentSetups.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    accountsDS = dal.Accounts_SelectAll()
                    If accountsDS IsNot Nothing And accountsDS.Count > 0 Then
                        UpdateGLSegmentFormatSetup(True, 0)
                    End If
                    ' Only reached when the dialog returns OK; cancelling the setups dialog saves
                    ' no segment data.
                    SaveSegmentData(intSegmentId, frmGLAccountSegmentSetups)
                End If
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
        End Try

    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnOk.Click
        If IsNothing(Me) = False Then

            ' A failed build-length check returns before anything is saved, and the window stays
            ' open.
            If CheckBuildLength(True) = False Then Return

            Try

                '-- Get Data on Screen
                Dim bitIsUsed As Boolean

                Dim intTransactionCount As Integer = 0

                bitIsUsed = False
                ' The flag comes from the format setup that was loaded and is passed straight into
                ' the update below.
                If objGLSegmentFormatSetup Is Nothing = False AndAlso objGLSegmentFormatSetup.bitIsUsed Then
                    bitIsUsed = True
                Else
                    bitIsUsed = False
                End If

                '-- Update GL Segment Format
                UpdateGLSegmentFormatSetup(bitIsUsed, intTransactionCount)

                ' Unless the window was opened from manual company setup, a used format must have
                ' segment codes. Otherwise the method returns with the window still open and
                ' Result still False, even though the format update above has already run.
                If IsOpenFromManualCompanySetup = False AndAlso bitIsUsed = True AndAlso CheckSegmentCodesAvailable() = False Then
                    Exit Sub
                End If

                Result = True

                ' Close runs only after Result is set, so callers always see True after a
                ' successful OK.
                Me.Close()
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, parentForm, False)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Closes with Result False. Segment data already saved by the segment buttons stays saved.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.Windows.RoutedEventArgs) Handles btnCancel.Click
        If IsNothing(Me) = False Then
            Result = False
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Attached in UserControl_Loaded, so every edit to the segment string runs Validation again.
    ''' </summary>
    Private Sub txtSegmentString_TextChanged(ByVal sender As Object, ByVal e As System.Windows.Controls.TextChangedEventArgs)

        '-- Validating Segment 
        Validation()

    End Sub

#End Region

End Class
End Namespace
