' A WPF dialog converts every general-ledger account number to the two-segment format in the first
' GLSegmentFormatSetup row. It shows old and new numbers in two DevExpress grids, lets the user
' edit the new ones, and writes them back. On load, RefreshForm fills the account-class name
' lists, binds the old grid from the database, then builds the new grid's rows from the old grid's
' ItemsSource. When the constructor is given both a connection and a transaction, every read goes
' through them and errors are rethrown to the caller; otherwise errors appear in ErrorDialog. The
' public save methods read the new grid's rows, so they only make sense after the window has
' loaded.
Imports System.ComponentModel
Imports System.Windows
Imports Palladium.DAL
Imports System.Data.SqlClient


Namespace NorreLio.PalladiumEnterprise
Public Class winGLAccountsUpdateWithUpgradingCompany
    ''' <summary>
    ''' Passed to every ErrorDialog.Show call as the owner of the error dialog.
    ''' </summary>
    Dim parentForm As Windows.Forms.Form
    ''' <summary>
    ''' Built in both constructors from the current connection string; in transaction mode each call
    ''' still gets the explicit connection and transaction.
    ''' </summary>
    Dim dal As Global.Palladium.DAL.DAL
    ''' <summary>
    ''' Together with sqlTran this picks the mode: both set means reads join the caller's
    ''' transaction and errors propagate, and either Nothing means errors are shown in a dialog.
    ''' </summary>
    Private conn As SqlConnection
    Private sqlTran As SqlTransaction
    ''' <summary>
    ''' Backing list for dgNewAccountNumbers; the rebuild methods append one converted Account per
    ''' old account, and the save methods read these same objects back from the grid.
    ''' </summary>
    Private lstNewAccountNumber As BindingList(Of Account) = New BindingList(Of Account)

    ''' <summary>
    ''' The five class-name lists are indexed by intAccClass minus a per-type offset (0, 10, 21, 29,
    ''' 34), so their order and lengths must match the class codes stored on accounts.
    ''' </summary>
    Dim lstAssets As New List(Of String)
    Dim lstLiab As New List(Of String)
    Dim lstEquit As New List(Of String)
    Dim lstRev As New List(Of String)
    Dim lstExp As New List(Of String)
    Dim lstAccountGroup As New List(Of String)
    ''' <summary>
    ''' Distinct old account numbers, filled only on the non-transaction path and used there to flag
    ''' new numbers that equal an existing old number.
    ''' </summary>
    Dim lstAccountNumbers As New List(Of String)

    ''' <summary>
    ''' Constructor.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' Parameterless form: conn and sqlTran stay Nothing, so the window runs standalone and
        ' reports its own errors.
        dal = New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Transaction form: the caller's connection and transaction are kept so loading reads inside
    ''' them, and the caller then drives SaveSegmentData and UpdateNewAccountNumbers with the same
    ''' pair.
    ''' </summary>
    Public Sub New(connection As SqlConnection, transaction As SqlTransaction)

        Me.dal = New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
        conn = connection
        sqlTran = transaction
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Picks the refresh overload by mode; in transaction mode the exception is rethrown so the
    ''' caller's transaction handling can react instead of a dialog hiding it.
    ''' </summary>
    Private Sub Window_Loaded(sender As Object, e As RoutedEventArgs)
        Try
            If conn Is Nothing Or sqlTran Is Nothing Then
                RefreshForm()
            ElseIf conn IsNot Nothing And sqlTran IsNot Nothing Then
                RefreshForm(conn, sqlTran)
            End If
        Catch ex As Exception
            If conn Is Nothing Or sqlTran Is Nothing Then

                ErrorDialog.Show(ex, parentForm, False)
            ElseIf conn IsNot Nothing And sqlTran IsNot Nothing Then
                Throw ex
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Order matters: the class lists must exist before conversion, and conversion reads
    ''' dgOldAccountNumbers.ItemsSource, so the old grid must be bound first.
    ''' </summary>
    Private Sub RefreshForm()
        Try
            Call LoadListData()
            FillAccountNumberGrid()
            UpdateOldAccountNumberToNewAccountNumber()
        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    ''' <summary>
    ''' Same sequence as the standalone refresh but every read uses the given transaction, and
    ''' nothing is caught for display.
    ''' </summary>
    Private Sub RefreshForm(connection As SqlConnection, transaction As SqlTransaction)
        If (connection Is Nothing) Or (transaction Is Nothing) Then
            RefreshForm()
            Exit Sub
        End If

        If (connection IsNot Nothing) And (transaction IsNot Nothing) Then
            ' Re-creates the DAL if it was cleared, since every step below calls through it.
            If dal Is Nothing Then
                dal = New Global.Palladium.DAL.DAL(NorreLio.Palladium.Common.Settings.mSysVariables.PL_CurrentConnectionString)
            End If

            Try
                Call LoadListData()
                FillAccountNumberGrid(connection, transaction)
                UpdateOldAccountNumberToNewAccountNumber(connection, transaction)
            Catch ex As Exception
                Throw ex
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Binds the old-number grid to all accounts; the conversion step reads its rows back from
    ''' ItemsSource rather than from a separate list.
    ''' </summary>
    Private Sub FillAccountNumberGrid()
        Dim customers As BindingList(Of Account) = dal.Accounts_SelectAll

        dgOldAccountNumbers.ItemsSource = customers
    End Sub

    ''' <summary>
    ''' With both connection and transaction, the account list is read inside the caller's
    ''' transaction; if either is missing it defers to the standalone overload.
    ''' </summary>
    Private Sub FillAccountNumberGrid(connection As SqlConnection, transaction As SqlTransaction)
        Try
            If (connection Is Nothing) Or (transaction Is Nothing) Then
                FillAccountNumberGrid()
                Exit Sub
            End If

            If (connection IsNot Nothing) And (transaction IsNot Nothing) Then
                Dim customers As BindingList(Of Account) = dal.Accounts_SelectAll(connection, transaction)

                dgOldAccountNumbers.ItemsSource = customers
            End If
        Catch ex As Exception
            If (connection Is Nothing) Or (transaction Is Nothing) Then
                ErrorDialog.Show(ex, parentForm, False)
                Exit Sub
            End If

            If (connection IsNot Nothing) And (transaction IsNot Nothing) Then
                Throw ex
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Standalone conversion: each old number is cut into two segments by the lengths in the first
    ''' format-setup row, and the full Account record is copied into a new row. Any exception, such
    ''' as a number too short to cut, aborts the loop before the grid is bound and is shown in a
    ''' dialog.
    ''' </summary>
    Private Sub UpdateOldAccountNumberToNewAccountNumber()
        Try
            If dgOldAccountNumbers.ItemsSource Is Nothing Then
                Exit Sub
            End If

            '   get the length of the 1 segment of acct number
            Dim lstLengthSetup As List(Of GLSegmentFormatSetup) = dal.GLSegmentFormatSetup_SelectAll()
            ' Only the first format-setup row is used; an empty setup table throws here.
            Dim intSegLength1 As Integer = lstLengthSetup(0).intSeg1Length

            Dim intSegLength2 As Integer = lstLengthSetup(0).intSeg2Length
            '   prepare new acct number column to display in dgGLAcctsData
            Dim decodedAccountNumber As Account
            For Each acct As Account In dgOldAccountNumbers.ItemsSource
                decodedAccountNumber = New Account
                ' With seg1 of 8 or less, the old number is cut by position, e.g. seg1=4, seg2=4
                ' turns "12345678" into "1234-5678"; Substring throws if the number has fewer than
                ' seg1+seg2 characters. With seg1 above 8, the old number is kept and padded with
                ' spaces instead, e.g. seg1=10, seg2=4 turns "12345678" into "12345678" plus two
                ' spaces, a hyphen and four spaces.
                Dim strTmpAcctToDoDecode As String = String.Empty
                '   add -
                If intSegLength1 <= 8 Then
                    '   take first segment of acct number according to length of 1 segment from DB
                    Dim fstSeg As String = acct.intGLNumber.Substring(0, intSegLength1)
                    '   take 2nd segment of acct number according to length of both segments from DB
                    Dim scndSeg As String = acct.intGLNumber.Substring(intSegLength1, intSegLength2)
                    '   put it together 
                    strTmpAcctToDoDecode = fstSeg + "-" + scndSeg
                ElseIf intSegLength1 > 8 Then
                    '   if seg 1 length >8 pad acct number from old format segment 1 with spaces
                    strTmpAcctToDoDecode = acct.intGLNumber + New String(" "c, intSegLength1 - 8) + "-" + New String(" "c, intSegLength2)
                End If
                decodedAccountNumber.intGLNumber = strTmpAcctToDoDecode
                ' The original number is kept on the new row so each converted row can still be
                ' traced to its source account.
                decodedAccountNumber.strOldGLNumber = acct.intGLNumber
                decodedAccountNumber.strAccountClass = acct.strAccountClass
                decodedAccountNumber.strDesc = acct.strDesc
                decodedAccountNumber.bitAllowCenters = acct.bitAllowCenters
                decodedAccountNumber.bitBank = acct.bitBank
                decodedAccountNumber.bitBudget = acct.bitBudget
                decodedAccountNumber.bitDefBank = acct.bitDefBank
                decodedAccountNumber.bitInactive = acct.bitInactive

                decodedAccountNumber.bitInventory = acct.bitInventory
                decodedAccountNumber.bitIsLinkedAccount = acct.bitIsLinkedAccount
                decodedAccountNumber.bitLinkAddCost = acct.bitLinkAddCost
                decodedAccountNumber.bitLinkAdjWriteOff = acct.bitLinkAdjWriteOff
                decodedAccountNumber.bitLinkAP = acct.bitLinkAP
                decodedAccountNumber.bitLinkAR = acct.bitLinkAR
                decodedAccountNumber.bitLinkAssCosts = acct.bitLinkAssCosts
                decodedAccountNumber.bitLinkCEarnings = acct.bitLinkCEarnings
                decodedAccountNumber.bitLinkDeposit = acct.bitLinkDeposit
                decodedAccountNumber.bitLinkExc = acct.bitLinkExc
                decodedAccountNumber.bitLinkGRV = acct.bitLinkGRV
                decodedAccountNumber.bitLinkPrePay = acct.bitLinkPrePay
                decodedAccountNumber.bitLinkPurDisc = acct.bitLinkPurDisc
                decodedAccountNumber.bitLinkREarnings = acct.bitLinkREarnings
                decodedAccountNumber.bitLinkSalesDisc = acct.bitLinkSalesDisc
                decodedAccountNumber.bitRecon = acct.bitRecon
                decodedAccountNumber.bitUsed = acct.bitUsed
                decodedAccountNumber.bitUsedLY = acct.bitUsedLY
                decodedAccountNumber.Currencies = acct.Currencies
                decodedAccountNumber.decBalance = acct.decBalance
                decodedAccountNumber.decBalanceF = acct.decBalanceF

                decodedAccountNumber.decLYEndBalance = acct.decLYEndBalance
                decodedAccountNumber.decLYEndBalanceF = acct.decLYEndBalanceF
                decodedAccountNumber.decLYOpenBalance = acct.decLYOpenBalance
                decodedAccountNumber.decLYOpenBalanceF = acct.decLYOpenBalanceF
                decodedAccountNumber.decOpenBalance = acct.decOpenBalance
                decodedAccountNumber.decOpenBalanceF = acct.decOpenBalanceF
                decodedAccountNumber.intAccClass = acct.intAccClass
                decodedAccountNumber.intAccType = acct.intAccType
                decodedAccountNumber.intCheqNumber = acct.intCheqNumber
                decodedAccountNumber.intGroupCode = acct.intGroupCode

                decodedAccountNumber.strCurrency = acct.strCurrency
                decodedAccountNumber.strField1 = acct.strField1
                decodedAccountNumber.strField2 = acct.strField2
                decodedAccountNumber.strField3 = acct.strField3
                decodedAccountNumber.strField4 = acct.strField4
                decodedAccountNumber.strField5 = acct.strField5
                decodedAccountNumber.strField6 = acct.strField6
                decodedAccountNumber.strSegmentCode = acct.strSegmentCode
                decodedAccountNumber.intSegmentSetupId = acct.intSegmentSetupId
                ' strSegmentDesc takes the account description, not the source's own segment
                ' description.
                decodedAccountNumber.strSegmentDesc = acct.strDesc
                ' Each old number is recorded once so the check below can compare new numbers
                ' against the full set of existing ones.
                If Not lstAccountNumbers.Contains(acct.intGLNumber) Then
                    lstAccountNumbers.Add(acct.intGLNumber)
                End If
                lstNewAccountNumber.Add(decodedAccountNumber)
            Next

            ' A new row is flagged when its converted number equals any old number, e.g. if one
            ' old account is literally "1000-0001" and another converts to "1000-0001", the
            ' converted row is flagged.
            Dim newacccountsFilteredList As List(Of Account) = lstNewAccountNumber.ToList.Where(Function(x) lstAccountNumbers.Contains(x.intGLNumber)).ToList
            newacccountsFilteredList.ForEach(Sub(x) x.isDuplicate = True)
            ' Binding happens only after the whole loop succeeds, so a failure leaves the new grid
            ' without its rows.
            Me.dgNewAccountNumbers.ItemsSource = lstNewAccountNumber

        Catch ex As Exception
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub

    ' Update new account number with new length
    Private Sub UpdateOldAccountNumberToNewAccountNumber(connection As SqlConnection, transaction As SqlTransaction)

        ' Transaction-mode conversion: strips hyphens from each old number, re-cuts it to the
        ' configured segment lengths with zero padding or truncation, and resolves the class name
        ' from intAccType and intAccClass.
        Dim decodedAccountNumber As Account

        Try

            ' Without both connection and transaction, the standalone conversion runs instead, so
            ' the code below always has a usable transaction.
            If (connection Is Nothing) Or (transaction Is Nothing) Then
                UpdateOldAccountNumberToNewAccountNumber()
                Exit Sub
            End If


            If dgOldAccountNumbers.ItemsSource Is Nothing Then
                Exit Sub
            End If

            '   get the length of the 1 segment of acct number
            Dim lstLengthSetup As List(Of GLSegmentFormatSetup) = dal.GLSegmentFormatSetup_SelectAll(connection, transaction)
            ' As in the standalone path, only the first format-setup row is used, read here inside
            ' the caller's transaction.
            Dim intSegLength1 As Integer = lstLengthSetup(0).intSeg1Length

            Dim intSegLength2 As Integer = lstLengthSetup(0).intSeg2Length
            '   prepare new acct number column to display in dgGLAcctsData
            Dim textEditSettings As New DevExpress.Xpf.Editors.Settings.TextEditSettings
            textEditSettings.MaskUseAsDisplayFormat = True
            ' Room for both segments plus the hyphen; the cell validator requires at least this
            ' many characters, so an accepted entry is exactly this long.
            textEditSettings.MaxLength = intSegLength1 + intSegLength2 + 1
            textEditSettings.MaskIgnoreBlank = False
            textEditSettings.MaskType = DevExpress.Xpf.Editors.MaskType.Simple
            ' The mask has seg1 '#' placeholders, a literal hyphen and seg2 'a' placeholders, e.g.
            ' seg1=8, seg2=4 gives "########-aaaa".
            textEditSettings.Mask = New String("#"c, intSegLength1) + "-" + New String("a"c, intSegLength2)
            ' The mask goes onto the new grid's intGLNumber column; the number column's Validate
            ' handler then checks the edited value's length against the same segment lengths.
            CType(dgNewAccountNumbers.Columns("intGLNumber"), DevExpress.Xpf.Grid.GridColumn).EditSettings = textEditSettings

            For Each acct As Account In dgOldAccountNumbers.ItemsSource
                decodedAccountNumber = New Account
                Dim strTmpAcctToDoDecode As String = String.Empty
                '   4.	Decode again for new 8 length
                '   				1.	Take the first 8 length (standard as now) from the 9 and add a ‘-‘ after the 8th digit => TheDecodedNumber
                '				ii.	Take the remaining digits as a string (in most cases, 4 digits but not necessarily)  => TheRemaining
                '			iii.	Add the length of TheDecodedNumber + the length of TheRemaining = TheNumberTotal
                '			iv.	If TheNumberTotal is less than the length 1 + length 2, then add zeros at the end of TheRemaining to bring the length to the All 0’s of a template.
                Dim strAcctNumber As String = acct.intGLNumber.Replace("-", "")
                Dim strSeg1 As String
                Dim strSeg2 As String
                Dim strResult As String = String.Empty
                ' The hyphen-free number is longer than segment 1: the first seg1 characters form
                ' segment 1 and the rest fills segment 2. Otherwise the whole number is
                ' zero-padded to seg1 and segment 2 is all zeros.
                If intSegLength1 < strAcctNumber.Length Then
                    '   take first 8 length and concatenate to ''-"
                    strSeg1 = strAcctNumber
                    '   take the substring from index 8 + 1 (or length 1)
                    strResult = strAcctNumber.Substring(0, intSegLength1)
                    ' strSeg1 now holds only the characters after segment 1, which become the
                    ' source for segment 2.
                    strSeg1 = strSeg1.Substring(intSegLength1)
                    ' A longer remainder is truncated, e.g. seg1=8, seg2=4 and "1234567890123"
                    ' gives "12345678-9012". Truncation can map two different old numbers to the
                    ' same new one, which is why the duplicate check below is needed.
                    If intSegLength2 < strSeg1.Length Then
                        strResult = strResult + "-" + strSeg1.Substring(0, intSegLength2)
                    Else
                        ' A shorter or equal remainder is right-padded with zeros, e.g.
                        ' "1234567890" with seg1=8, seg2=4 gives "12345678-9000".
                        strResult = strResult + "-" + strSeg1.PadRight(intSegLength2, "0"c)
                    End If
                Else
                    ' The number fits in segment 1, e.g. "10000001" with seg1=8, seg2=4 gives
                    ' "10000001-0000", and "123" gives "12300000-0000".
                    strResult = strAcctNumber.PadRight(intSegLength1, "0"c) + "-" + String.Empty.PadRight(intSegLength2, "0"c)
                End If

                decodedAccountNumber.intGLNumber = strResult

                decodedAccountNumber.strOldGLNumber = acct.intGLNumber
                ' Class and type are copied before the branch below, because the class name is
                ' looked up from them.
                decodedAccountNumber.intAccClass = acct.intAccClass
                decodedAccountNumber.intAccType = acct.intAccType

                If decodedAccountNumber.intAccType = 1 Then

                    ' A class code outside its type's range throws here. The Catch below then
                    ' passes it to the caller, and the grid is never bound. Types other than 1-5 leave
                    ' strAccountClass unset, and row validation then demands a class.
                    decodedAccountNumber.strAccountClass = lstAssets(decodedAccountNumber.intAccClass)

                ElseIf decodedAccountNumber.intAccType = 2 Then

                    ' Liability class codes 10 to 20 map onto the 11 entries of lstLiab.
                    decodedAccountNumber.strAccountClass = lstLiab(decodedAccountNumber.intAccClass - 10)

                ElseIf decodedAccountNumber.intAccType = 3 Then

                    ' Equity class codes 21 to 28 map onto the 8 entries of lstEquit.
                    decodedAccountNumber.strAccountClass = lstEquit(decodedAccountNumber.intAccClass - 21)

                ElseIf decodedAccountNumber.intAccType = 4 Then

                    ' Revenue class codes 29 to 33 map onto the 5 entries of lstRev.
                    decodedAccountNumber.strAccountClass = lstRev(decodedAccountNumber.intAccClass - 29)

                ElseIf decodedAccountNumber.intAccType = 5 Then

                    ' Expense class codes 34 to 45 map onto the 12 entries of lstExp; asset codes
                    ' 0 to 9 index lstAssets directly.
                    decodedAccountNumber.strAccountClass = lstExp(decodedAccountNumber.intAccClass - 34)

                End If
                decodedAccountNumber.strDesc = acct.strDesc
                decodedAccountNumber.bitAllowCenters = acct.bitAllowCenters
                decodedAccountNumber.bitBank = acct.bitBank
                decodedAccountNumber.bitBudget = acct.bitBudget
                decodedAccountNumber.bitDefBank = acct.bitDefBank
                decodedAccountNumber.bitInactive = acct.bitInactive
                decodedAccountNumber.bitInventory = acct.bitInventory
                decodedAccountNumber.bitIsLinkedAccount = acct.bitIsLinkedAccount
                decodedAccountNumber.bitLinkAddCost = acct.bitLinkAddCost
                decodedAccountNumber.bitLinkAdjWriteOff = acct.bitLinkAdjWriteOff
                decodedAccountNumber.bitLinkAP = acct.bitLinkAP
                decodedAccountNumber.bitLinkAR = acct.bitLinkAR
                decodedAccountNumber.bitLinkAssCosts = acct.bitLinkAssCosts
                decodedAccountNumber.bitLinkCEarnings = acct.bitLinkCEarnings
                decodedAccountNumber.bitLinkDeposit = acct.bitLinkDeposit
                decodedAccountNumber.bitLinkExc = acct.bitLinkExc
                decodedAccountNumber.bitLinkGRV = acct.bitLinkGRV
                decodedAccountNumber.bitLinkPrePay = acct.bitLinkPrePay
                decodedAccountNumber.bitLinkPurDisc = acct.bitLinkPurDisc
                decodedAccountNumber.bitLinkREarnings = acct.bitLinkREarnings
                decodedAccountNumber.bitLinkSalesDisc = acct.bitLinkSalesDisc
                decodedAccountNumber.bitRecon = acct.bitRecon
                decodedAccountNumber.bitUsed = acct.bitUsed
                decodedAccountNumber.bitUsedLY = acct.bitUsedLY
                decodedAccountNumber.Currencies = acct.Currencies
                decodedAccountNumber.decBalance = acct.decBalance
                decodedAccountNumber.decBalanceF = acct.decBalanceF

                decodedAccountNumber.decLYEndBalance = acct.decLYEndBalance
                decodedAccountNumber.decLYEndBalanceF = acct.decLYEndBalanceF
                decodedAccountNumber.decLYOpenBalance = acct.decLYOpenBalance
                decodedAccountNumber.decLYOpenBalanceF = acct.decLYOpenBalanceF
                decodedAccountNumber.decOpenBalance = acct.decOpenBalance
                decodedAccountNumber.decOpenBalanceF = acct.decOpenBalanceF

                decodedAccountNumber.intCheqNumber = acct.intCheqNumber
                decodedAccountNumber.intGroupCode = acct.intGroupCode
                decodedAccountNumber.strCurrency = acct.strCurrency
                decodedAccountNumber.strField1 = acct.strField1
                decodedAccountNumber.strField2 = acct.strField2
                decodedAccountNumber.strField3 = acct.strField3
                decodedAccountNumber.strField4 = acct.strField4
                decodedAccountNumber.strField5 = acct.strField5
                decodedAccountNumber.strField6 = acct.strField6
                decodedAccountNumber.strSegmentCode = acct.strSegmentCode
                decodedAccountNumber.intSegmentSetupId = acct.intSegmentSetupId
                decodedAccountNumber.strSegmentDesc = acct.strDesc
                ' Every row starts unflagged; the grouping after the loop sets the flag on repeats
                ' only.
                decodedAccountNumber.isDuplicate = False

                lstNewAccountNumber.Add(decodedAccountNumber)

            Next

            '   check for duplicates in new account numbers, make them red
            Dim allAccountsFromNew As List(Of Account) = lstNewAccountNumber.ToList
            ' Rows are grouped by new number and all but the first of each group are collected. If
            ' three accounts convert to "12345678-9012", the first stays unflagged and the other
            ' two are flagged.
            Dim allDuplicateAccountNewNumbers As List(Of Account) = allAccountsFromNew.GroupBy(Function(x) x.intGLNumber).SelectMany(Function(grp) grp.Skip(1)).ToList()
            allDuplicateAccountNewNumbers.ForEach(Sub(x) x.isDuplicate = True)
            ' As in the standalone path, the grid is bound only after every row converts
            ' successfully.
            Me.dgNewAccountNumbers.ItemsSource = lstNewAccountNumber

        Catch ex As Exception
            ' Because missing connection or transaction returns early above, errors reaching here
            ' normally take the rethrow branch to the caller.
            If (connection Is Nothing) Or (transaction Is Nothing) Then
                ErrorDialog.Show(ex, parentForm, False)
            ElseIf (connection IsNot Nothing) And (transaction IsNot Nothing) Then
                Throw ex
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Load data to list if account is imported first or if default data needs to be loaded
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub LoadListData()

        ' Entries are appended in a fixed order; their positions plus the per-type offsets are how
        ' class codes are turned into names and back in SaveSegmentData.
        Me.lstAssets.Add("Asset")
        Me.lstAssets.Add("Cash")
        Me.lstAssets.Add("Bank")
        Me.lstAssets.Add("Accounts Receivable")
        Me.lstAssets.Add("Allowance for Bad Debts")
        Me.lstAssets.Add("Inventory")
        Me.lstAssets.Add("Investments")
        Me.lstAssets.Add("Fixed Asset")
        Me.lstAssets.Add("Accum. Amort. & Depreciation")
        Me.lstAssets.Add("Other Asset")

        ' Liability list, read with offset 10.
        Me.lstLiab.Add("Liability")
        Me.lstLiab.Add("Cash")
        Me.lstLiab.Add("Credit Card")
        Me.lstLiab.Add("Accounts Payable")
        Me.lstLiab.Add("Other Payable")
        Me.lstLiab.Add("Sales Tax Payable")
        Me.lstLiab.Add("Payroll Tax Payable")
        Me.lstLiab.Add("Employee Deductions Payable")
        Me.lstLiab.Add("Income Tax Payable")
        Me.lstLiab.Add("Short Term Debt")
        Me.lstLiab.Add("Long Term Debt")

        ' Equity list, read with offset 21.
        Me.lstEquit.Add("Equity")
        Me.lstEquit.Add("Cash")
        Me.lstEquit.Add("Owner/Partner Contributions")
        Me.lstEquit.Add("Owner/Partner Withdrawls")
        Me.lstEquit.Add("Share Capital")
        Me.lstEquit.Add("Dividends")
        Me.lstEquit.Add("Retained Earnings")
        Me.lstEquit.Add("Current Earnings")

        ' Revenue list, read with offset 29.
        Me.lstRev.Add("Revenue (GP)")
        Me.lstRev.Add("Operating Revenue (GP)")
        Me.lstRev.Add("Non-Operating Revenue")
        Me.lstRev.Add("Other Revenue")
        Me.lstRev.Add("Gain")

        ' Expense list, read with offset 34.
        Me.lstExp.Add("Expense")
        Me.lstExp.Add("Cost of Goods Sold (GP)")
        Me.lstExp.Add("Operating Expense (GP)")
        Me.lstExp.Add("General & Admin Expense")
        Me.lstExp.Add("Amort. / Depreciation Expense")
        Me.lstExp.Add("Bad Debt Expense")
        Me.lstExp.Add("Employee Benefits")
        Me.lstExp.Add("Payroll Expense")
        Me.lstExp.Add("Interest Expense")
        Me.lstExp.Add("Income Tax Expense")
        Me.lstExp.Add("Non-Operating Expense")
        Me.lstExp.Add("Loss")

        ' Two group labels added alongside the class lists.
        Me.lstAccountGroup.Add("Full Account (G)")
        Me.lstAccountGroup.Add("Sub Account (A)")

    End Sub

    ''' <summary>
    ''' Load account class items in combobox drop down box and display current value that matches from dataset
    ''' </summary>
    ''' <param name="account">Account record</param>
    ''' <remarks></remarks>
    Private Sub LoadAccountClassItems(ByVal account As Account)

        ' Fills the row's class drop-down: the list is cleared, then filled from the first type
        ' code 1 to 5 for which IsCorrectAccount returns True on the row's current number. If none
        ' match, the drop-down stays empty.
        Dim acctLegend As New clAcctLegend(True, sqlTran)
        Dim max_acctmgr = acctLegend(2)

        '   Load account class for each account number type
        account.strAccountClasses.Clear()
        ' The checks run in order 1 to 5 and stop at the first match, so a number accepted by more
        ' than one type gets the lower type's classes.
        If acctLegend.IsCorrectAccount(account.intGLNumber, 1) Then
            For Each objAsset As String In lstAssets
                account.strAccountClasses.Add(objAsset)
            Next
        ElseIf acctLegend.IsCorrectAccount(account.intGLNumber, 2) Then
            For Each objLiab As String In lstLiab
                account.strAccountClasses.Add(objLiab)
            Next
        ElseIf acctLegend.IsCorrectAccount(account.intGLNumber, 3) Then
            For Each objEquit As String In lstEquit
                account.strAccountClasses.Add(objEquit)
            Next
        ElseIf acctLegend.IsCorrectAccount(account.intGLNumber, 4) Then
            For Each objRev As String In lstRev
                account.strAccountClasses.Add(objRev)
            Next
        ElseIf acctLegend.IsCorrectAccount(account.intGLNumber, 5) Then
            For Each objExp As String In lstExp
                account.strAccountClasses.Add(objExp)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Load account class items in combobox drop down box and display current value that matches from dataset
    ''' </summary>
    ''' <param name="account">Account record</param>
    ''' <remarks></remarks>
    Private Sub LoadAccountClassItems(ByVal account As Account, connection As SqlConnection, transaction As SqlTransaction)

        ' Same fill as the overload above, but the legend is built on the given transaction rather
        ' than the sqlTran field.
        Dim acctLegend As New clAcctLegend(True, transaction)
        Dim max_acctmgr = acctLegend(2)

        '   Load account class for each account number type
        account.strAccountClasses.Clear()
        If acctLegend.IsCorrectAccount(account.intGLNumber, 1) Then
            For Each objAsset As String In lstAssets
                account.strAccountClasses.Add(objAsset)
            Next
        ElseIf acctLegend.IsCorrectAccount(account.intGLNumber, 2) Then
            For Each objLiab As String In lstLiab
                account.strAccountClasses.Add(objLiab)
            Next
        ElseIf acctLegend.IsCorrectAccount(account.intGLNumber, 3) Then
            For Each objEquit As String In lstEquit
                account.strAccountClasses.Add(objEquit)
            Next
        ElseIf acctLegend.IsCorrectAccount(account.intGLNumber, 4) Then
            For Each objRev As String In lstRev
                account.strAccountClasses.Add(objRev)
            Next
        ElseIf acctLegend.IsCorrectAccount(account.intGLNumber, 5) Then
            For Each objExp As String In lstExp
                account.strAccountClasses.Add(objExp)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Save into account number setup for segment 1 (entity)
    ''' or add into entities setup table data
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SaveSegmentData(intSegmentId As Integer, connection As SqlConnection, transaction As SqlTransaction)
        ' Rebuilds the setup rows for one segment inside the caller's transaction. It deletes the
        ' segment's existing rows, then adds one setup row per distinct code taken from the new
        ' grid. Errors are rethrown, so commit or rollback stays with the caller.
        Try
            '   put new account number into appropriate table
            Dim acctLegend As New clAcctLegend(True, transaction)
            Dim max_acctmgr = acctLegend(2)

            ' Existing rows for this segment are removed first, so the uniqueness search below
            ' only sees what survives the delete plus what this loop adds.
            dal.GLSegmentID_Delete(intSegmentId, connection, transaction)

            ' Each new number is split on the hyphen. Index 0 is segment 1 and index 1 is segment
            ' 2, so a number without a hyphen throws when segment 2 is read.
            For Each objAcct As Account In dgNewAccountNumbers.ItemsSource
                '   save into account number setup for segment 1 (entity)
                '   or add into entities setup table data
                Dim arrAccountNumbers() As String = objAcct.intGLNumber.Split("-"c)

                Dim newSegmentSetup = New GLSegmentSetup
                '   if segment ID is 1 then save into account numbers setup
                If (intSegmentId = 1) Then
                    newSegmentSetup.intSegmentId = intSegmentId
                    Dim gLSegmentSetupUniqueCheck = New GLSegmentSetup With {
                        .strCode = arrAccountNumbers(0)
                    }
                    '   if defined segment does not exist in database then add it
                    If dal.GLSegmentSetup_Search(gLSegmentSetupUniqueCheck, connection, transaction).Count <= 0 Then
                        newSegmentSetup.strCode = arrAccountNumbers(0)
                        newSegmentSetup.strDescription = objAcct.strDesc
                        newSegmentSetup.bitIsPrimary = False
                        ' This reverses the class-name lookup used when loading: the list position
                        ' plus the type's offset becomes intAccClass. If the name is not found,
                        ' FindIndex returns -1, e.g. a liability becomes class 9. The grid row
                        ' itself is changed too, so anything later built from the grid sees these
                        ' values.
                        If (acctLegend.IsCorrectAccount(arrAccountNumbers(0), 1)) Then
                            Dim acctClass As Integer = lstAssets.FindIndex(Function(match) match = objAcct.strAccountClass)
                            objAcct.intAccClass = acctClass
                            objAcct.intAccType = 1
                        ElseIf (acctLegend.IsCorrectAccount(arrAccountNumbers(0), 2)) Then
                            Dim acctClass As Integer = lstLiab.FindIndex(Function(match) match = objAcct.strAccountClass)
                            objAcct.intAccClass = acctClass + 10
                            objAcct.intAccType = 2
                        ElseIf (acctLegend.IsCorrectAccount(arrAccountNumbers(0), 3)) Then
                            Dim acctClass As Integer = lstEquit.FindIndex(Function(match) match = objAcct.strAccountClass)
                            objAcct.intAccClass = acctClass + 21
                            objAcct.intAccType = 3
                        ElseIf (acctLegend.IsCorrectAccount(arrAccountNumbers(0), 4)) Then
                            Dim acctClass As Integer = lstRev.FindIndex(Function(match) match = objAcct.strAccountClass)
                            objAcct.intAccClass = acctClass + 29
                            objAcct.intAccType = 4
                        ElseIf (acctLegend.IsCorrectAccount(arrAccountNumbers(0), 5)) Then
                            Dim acctClass As Integer = lstExp.FindIndex(Function(match) match = objAcct.strAccountClass)
                            objAcct.intAccClass = acctClass + 34
                            ' If no type check matches, the row keeps the type and class it
                            ' already had, and those are what get saved.
                            objAcct.intAccType = 5
                        End If

                        newSegmentSetup.intAccType = objAcct.intAccType
                        newSegmentSetup.intAccClass = objAcct.intAccClass
                        newSegmentSetup.intGroupCode = objAcct.intGroupCode
                        ' save in database only if segment is unique
                        dal.GLSegmentSetup_Save(newSegmentSetup, connection, transaction)
                    End If
                Else
                    newSegmentSetup.intSegmentId = intSegmentId
                    Dim gLSegmentSetupUniqueCheck = New GLSegmentSetup With {
                        .strCode = arrAccountNumbers(1)
                    }
                    '   if defined segment does not exist in database then add it
                    If dal.GLSegmentSetup_Search(gLSegmentSetupUniqueCheck, connection, transaction).Count <= 0 Then

                        newSegmentSetup.strCode = arrAccountNumbers(1)
                        newSegmentSetup.strDescription = objAcct.strDesc
                        newSegmentSetup.bitIsPrimary = False
                        newSegmentSetup.intAccType = 0
                        newSegmentSetup.intAccClass = 0
                        newSegmentSetup.intGroupCode = 0
                        dal.GLSegmentSetup_Save(newSegmentSetup, connection, transaction)
                    End If
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Writes every row of the new grid to the account table inside the caller's transaction,
    ''' rethrowing errors so the caller decides on commit or rollback.
    ''' </summary>
    Public Sub UpdateNewAccountNumbers(connection As SqlConnection, transaction As SqlTransaction)
        Try
            ' Account-number constraints are dropped before the bulk update and re-added after it.
            ' If the update throws, the re-add is skipped and the error is passed to the caller.
            dal.AccountNumberRelatedConstraint_Drop(connection, transaction)
            ' The table is built from the same list the grid shows, so grid edits and any class
            ' values written by SaveSegmentData are included.
            Dim tbl = clCommonFunctions.GetAccountTable(CType(dgNewAccountNumbers.ItemsSource, BindingList(Of Account)))
            dal.AccountNumbers_Update(tbl, connection, transaction)
            dal.AccountNumberRelatedConstraint_Add(connection, transaction)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Private Sub btnCancel_Click(sender As Object, e As RoutedEventArgs) Handles btnCancel.Click

        ' A WPF dialog closes once DialogResult is set, and Close covers the case where the window
        ' was not shown as a dialog.
        Me.DialogResult = False
        Me.Close()
    End Sub

    Private Sub btnOk_Click(sender As Object, e As RoutedEventArgs) Handles btnOk.Click
        ' Setting DialogResult to True closes a window shown with ShowDialog and reports
        ' acceptance to the caller.
        Me.DialogResult = True
    End Sub

    ''' <summary>
    ''' Before any cell editor opens, the row's class drop-down is refilled from its current new
    ''' number, so a changed number offers the class list of its new type.
    ''' </summary>
    Private Sub tblNewAccountNumberView_ShowingEditor(sender As Object, e As DevExpress.Xpf.Grid.ShowingEditorEventArgs) Handles tblNewAccountNumberView.ShowingEditor
        Dim selectedAcct = TryCast(dgNewAccountNumbers.GetRow(e.RowHandle), Account)
        If selectedAcct IsNot Nothing Then
            If selectedAcct IsNot Nothing OrElse selectedAcct.strAccountClasses.Count = 0 Then
                LoadAccountClassItems(selectedAcct)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rejects a new number shorter than seg1 + seg2 + 1 characters, then rejects it if another row
    ''' already has the same number, ignoring case. It also sets the row's duplicate flag to match.
    ''' </summary>
    Private Sub colNewAccountNumber_Validate(sender As Object, e As DevExpress.Xpf.Grid.GridCellValidationEventArgs) Handles colNewAccountNumber.Validate
        '   Gets length of each code of Account Number
        Dim lstLengthSetup As List(Of GLSegmentFormatSetup) = dal.GLSegmentFormatSetup_SelectAll(conn, sqlTran)
        Dim intSegLength1 As Integer = lstLengthSetup(0).intSeg1Length
        Dim intSegLength2 As Integer = lstLengthSetup(0).intSeg2Length
        Dim strTempAcctNumberEntered As String = CStr(e.Value)
        ' With seg1=8 and seg2=4 a value needs at least 13 characters, so "1234-5678" fails as
        ' incomplete.
        If CStr(e.Value).Length < intSegLength1 + intSegLength2 + 1 Then
            e.IsValid = False
        Else
            e.IsValid = True
        End If
        If Not e.IsValid Then
            e.ErrorType = DevExpress.XtraEditors.DXErrorProvider.ErrorType.Critical
            e.ErrorContent = "Incomplete new account number."
            Exit Sub
        End If
        Dim newAccounts As BindingList(Of Account) = CType(dgNewAccountNumbers.ItemsSource, BindingList(Of Account))
        ' The edited row is excluded by comparing list positions, so the entered value is not
        ' counted as its own duplicate; e.g. two rows both set to "12345678-ABCD" and
        ' "12345678-abcd" conflict.
        If newAccounts.ToList.Where(Function(x As Account) x.intGLNumber.ToLower = strTempAcctNumberEntered.ToLower And CType(dgNewAccountNumbers.ItemsSource, BindingList(Of Account)).IndexOf(x) <> CType(dgNewAccountNumbers.ItemsSource, BindingList(Of Account)).IndexOf(CType(e.Row, Account))).Count > 0 Then
            TryCast(dgNewAccountNumbers.GetRow(e.RowHandle), Account).isDuplicate = True
            e.IsValid = False
        Else
            ' Clearing the flag here lets a row that was flagged at load lose its flag once the
            ' user gives it a unique number.
            TryCast(dgNewAccountNumbers.GetRow(e.RowHandle), Account).isDuplicate = False
        End If
        If Not e.IsValid Then
            e.ErrorType = DevExpress.XtraEditors.DXErrorProvider.ErrorType.Critical
            e.ErrorContent = "This account number already exists."
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' A blank or whitespace-only description is rejected as a critical error.
    ''' </summary>
    Private Sub colNewDescription_Validate(sender As Object, e As DevExpress.Xpf.Grid.GridCellValidationEventArgs) Handles colNewDescription.Validate
        e.IsValid = Not String.IsNullOrWhiteSpace(CStr(e.Value))

        If Not e.IsValid Then
            e.ErrorType = DevExpress.XtraEditors.DXErrorProvider.ErrorType.Critical
            e.ErrorContent = "The description cannot be blank."
        End If
    End Sub

    ''' <summary>
    ''' A row cannot be committed without a class name; this is what forces the user to pick a class
    ''' after a number change clears it.
    ''' </summary>
    Private Sub tblNewAccountNumberView_ValidateRow(sender As Object, e As DevExpress.Xpf.Grid.GridRowValidationEventArgs) Handles tblNewAccountNumberView.ValidateRow
        Dim rowAccount = CType(e.Row, Account)

        Dim accountClass = rowAccount.strAccountClass
        e.IsValid = Not String.IsNullOrWhiteSpace(accountClass)

        If Not e.IsValid Then
            e.ErrorType = DevExpress.XtraEditors.DXErrorProvider.ErrorType.Critical
            e.ErrorContent = "The account class cannot be blank. Please select account class."
        End If
    End Sub

    ''' <summary>
    ''' When a new number is edited, the account-legend range holding the old first segment is
    ''' found, and the class is cleared if the new first segment falls outside that range.
    ''' Conversion errors, such as a non-numeric segment, are caught and shown in a dialog.
    ''' </summary>
    Private Sub tblNewAccountNumberView_CellValueChanged(sender As Object, e As DevExpress.Xpf.Grid.CellValueChangedEventArgs) Handles tblNewAccountNumberView.CellValueChanged
        Try
            If e.Column.FieldName.Equals("intGLNumber") Then
                Dim objAcctTypeRangeOrg As Long
                Dim objAcctTypeRangeOrd As Long
                ' CDbl below turns the first segment into a number; a non-numeric segment throws
                ' and ends in the dialog.
                Dim ordGLNumber() As String = CStr(e.OldValue).Split("-"c)

                Dim allAccountLegends As List(Of AccountsLegend) = dal.AccountsLegend_SelectAll(cn, sqlTran)

                '   find where does the old account number might fit and retrieve  original (guessed) range for it
                For Each objAccountsLegend As AccountsLegend In allAccountLegends
                    ' There is no early exit, so if several legend ranges contain the old segment,
                    ' the last one in the list wins.
                    If (CDbl(ordGLNumber(0)) >= objAccountsLegend.intGLNumberFrom) And (CDbl(ordGLNumber(0)) <= objAccountsLegend.intGLNumberTo) Then
                        objAcctTypeRangeOrd = objAccountsLegend.intGLNumberFrom.Value
                        objAcctTypeRangeOrg = objAccountsLegend.intGLNumberTo.Value

                    End If
                Next

                '   decoding change
                Dim newGLNumber As String = CStr(e.Value)

                ' The new value is split the same way, and only its first segment is tested
                ' against the range.
                Dim acctValuesFrom As String() = newGLNumber.Split("-"c)

                ' check if account is in range
                If CDbl(acctValuesFrom(0)) < objAcctTypeRangeOrd Or CDbl(acctValuesFrom(0)) > objAcctTypeRangeOrg Then
                    ' if not in range then remove Account class selection from object (update in UI using CVT)
                    TryCast(dgNewAccountNumbers.GetRow(e.RowHandle), Account).strAccountClass = String.Empty
                    ' The cleared class is left for row validation to enforce. If no legend
                    ' matched the old number, the range stays 0 to 0, so any non-zero first
                    ' segment clears the class.
                    Exit Sub
                End If

            End If


        Catch ex As Exception
            ' Errors are shown even in transaction mode, so a failed range check never stops the
            ' edit itself.
            ErrorDialog.Show(ex, parentForm, False)
        End Try
    End Sub
End Class
End Namespace
