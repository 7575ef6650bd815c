' Lets the user auto-match a bank-manager row's allocations and resolve or pick the account for a
' row. btnMatchAll_Click fills each allocation of the current gcBankManager row with its available
' discount and the remaining due amount. It brackets those edits with
' BeginDataUpdate/EndDataUpdate and a final CalcIT. GetAccountNameFromCode and
' AccountNameButtonClick resolve typed account text against the customer, vendor, general-ledger
' or bank-transfer tables through the shared connection cn, using prior-year tables for dates
' before dteCurrentYearBegan. Both write the code and description back into the focused row.
' AccountNameButtonClick also opens a picker dialog when no direct match is found or when called
' from the button.
Imports System.ComponentModel
Imports System.Data.SqlClient
Imports System.Windows
Imports Palladium.DAL
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucBankManager
    Inherits System.Windows.Controls.UserControl

    ''' <summary>
    ''' Matches every allocation of the current row in three passes: clear, take the discount, then
    ''' pay the rest. Example: DueAmountIncl 100 and DiscountAvailable 5 give DiscountTaken 5 and
    ''' ReceiptAmount 95.
    ''' </summary>
    Private Sub btnMatchAll_Click(sender As Object, e As RoutedEventArgs)
        Dim BMrow As BMSetup = gcBankManager.CurrentItem
        ' The LINQ query is deferred, so each For Each below enumerates the BindingList afresh,
        ' filtered by DTID and sorted by DueAmountIncl at that moment.
        Dim Allocations = From t In CType(gcAllocations.ItemsSource, BindingList(Of BMAllocations)) Where t.DTID = BMrow.ID Order By t.DueAmountIncl

        ' Posted rows are left untouched. This check and the Total check both exit before
        ' BeginDataUpdate, so no update bracket is left open.
        If BMrow.Posted Then Exit Sub

        ' When the row's Total is nonzero, matching is handed to AutoMatch instead of the
        ' full-settlement passes below.
        If BMrow.Total <> 0 Then
            AutoMatch()
            Exit Sub
        End If

        ' Both grids suspend refreshing while many cells change, and resume in the Finally block.
        gcBankManager.BeginDataUpdate()
        gcAllocations.BeginDataUpdate()

        Try
            ' The first pass zeroes earlier figures so a repeated click starts from a clean slate
            ' rather than adding to old values.
            For Each BMAllocation As BMAllocations In Allocations
                BMAllocation.DiscountTaken = 0
                BMAllocation.ReceiptAmount = 0
            Next
            ' The second pass takes the whole available discount on every allocation that offers
            ' one, before any receipt amount is computed.
            For Each BMAllocation As BMAllocations In Allocations
                If BMAllocation.DiscountAvailable <> 0 Then BMAllocation.DiscountTaken = BMAllocation.DiscountAvailable
            Next
            For Each BMAllocation As BMAllocations In Allocations
                ' The amount still owed after the discount becomes the receipt. If the discount
                ' covers the full due amount, decToMatch is 0 and ReceiptAmount stays at the 0 set
                ' in the first pass.
                Dim decToMatch As Decimal = BMAllocation.DueAmountIncl - BMAllocation.DiscountTaken
                If decToMatch <> 0 Then
                    BMAllocation.ReceiptAmount = decToMatch
                    ' FlxAfterEditAllocation is called only for allocations that actually received
                    ' an amount, so rows with nothing to match are not processed further.
                    FlxAfterEditAllocation(BMAllocation, 2)
                End If
            Next

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, frmBankManager, False)
        Finally
            ' Runs even when a pass throws, so totals are recalculated and both grids leave update
            ' mode on every path.
            CalcIT(True, Nothing, 0)
            gcBankManager.EndDataUpdate()
            gcAllocations.EndDataUpdate()
        End Try

    End Sub

    Private Sub btnCurrency_DefaultButtonClick(sender As Object, e As RoutedEventArgs)

    End Sub

    ''' <summary>
    ''' Resolves BMrow.AccountName to an exact account and writes the code and description into the
    ''' focused gcBankManager row. The lookup reads BMrow's type, name and date, but the writes and
    ''' the type check further down use the focused row, so the two agree only when BMrow is
    ''' focused. It returns "" when the name is empty or cannot be turned into an account number.
    ''' </summary>
    Public Function GetAccountNameFromCode(BMrow As BMSetup) As String
        ' cn is shared with the rest of the control and is opened here only if needed; this method
        ' does not close it.
        If cn.State <> ConnectionState.Open Then cn.Open()
        Dim strSelectFinal As String = ""
        Dim objCommand As New SqlCommand

        Dim strText As String = BMrow.AccountName

        Dim dept As Integer = 0
        Dim strAcctNo As String = ""

        If strText = "" Then Return ""

        Select Case BMrow.AccountType
            Case mSystemVariables.PL_NameCustomer
                ' A customer matches on either its code or its description, and only the first row
                ' returned is used.
                strSelectFinal = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE strCustName = @strText OR strCustDesc = @strText"
                objCommand.Parameters.AddWithValue("@strText", strText)

            Case mSystemVariables.PL_NameVendors
                strSelectFinal = "SELECT strVendName, strVendDesc FROM tblVendors WHERE strVendName = @strText OR strVendDesc = @strText"
                objCommand.Parameters.AddWithValue("@strText", strText)

            Case "General Ledger"

                Try
                    ' GetAccountNumber extracts the account part of the text. Converting it, or
                    ' the part before "-", to Integer throws for non-numeric text, which sends
                    ' control to the Catch. Example: "1000-05" is checked as 1000.
                    strAcctNo = mSysFunctions.GetAccountNumber(strText)
                    If strAcctNo.Contains("-") Then
                        Dim temp As Integer = CType(strAcctNo.Split("-"c)(0), Integer)
                    Else
                        Dim temp As Integer = strAcctNo
                    End If

                    ' dept stays 0 when departments are disabled, which later suppresses the
                    ' "/dept" suffix and the department check.
                    If mSystemVariables.PL_DepartmentsEnabled Then
                        dept = mSysFunctions.GetDepartmentNumber(strText)
                    End If

                Catch ex As Exception
                    Return ""
                End Try

                ' Rows dated before the start of the current year are checked against the
                ' prior-year account table tblAccountsLY.
                If BMrow.Date < mSysVariables.dteCurrentYearBegan Then
                    ' Without linked entries allowed, the query excludes accounts flagged as
                    ' linked to earnings, AR, AP, deposits or prepayments, plus asset accounts
                    ' listed in tblAccountSets. With them allowed, only intAccClass 28 is
                    ' excluded.
                    If blnAllowLinkedJE = False Then
                        strSelectFinal = "SELECT intGLNumber, strDesc FROM tblAccountsLY WHERE bitInactive = 0 AND bitLinkCEarnings = 0 AND bitLinkAR = 0 AND bitLinkAP = 0 AND bitLinkDeposit = 0 AND bitLinkPrePay = 0 AND intGLNumber NOT IN (SELECT intGLAsset FROM tblAccountSets WHERE blnService = 0 AND blnBuyout = 0) AND bitInactive = 0 AND (intGroupCode = 1 OR intGroupCode = 2) AND intGLNumber = @strText AND (strCurrency = @SQHomeCurrency OR strCurrency = @SQForeignCurrency)"
                    Else
                        strSelectFinal = "SELECT intGLNumber, strDesc FROM tblAccountsLY WHERE bitInactive = 0 AND (intAccClass <> 28) AND (intGroupCode = 1 OR intGroupCode = 2) AND intGLNumber = @strText AND (strCurrency = @SQHomeCurrency OR strCurrency = @SQForeignCurrency)"
                    End If
                Else
                    If blnAllowLinkedJE = False Then
                        strSelectFinal = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE bitInactive = 0 AND bitLinkCEarnings = 0 AND bitLinkAR = 0 AND bitLinkAP = 0 AND bitLinkDeposit = 0 AND bitLinkPrePay = 0 AND intGLNumber NOT IN (SELECT intGLAsset FROM tblAccountSets WHERE blnService = 0 AND blnBuyout = 0) AND bitInactive = 0 AND (intGroupCode = 1 OR intGroupCode = 2) AND intGLNumber = @strText AND (strCurrency = @SQHomeCurrency OR strCurrency = @SQForeignCurrency)"
                    Else
                        strSelectFinal = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE bitInactive = 0 AND (intAccClass <> 28) AND (intGroupCode = 1 OR intGroupCode = 2) AND intGLNumber = @strText AND (strCurrency = @SQHomeCurrency OR strCurrency = @SQForeignCurrency)"
                    End If
                End If
                objCommand.Parameters.AddWithValue("@strText", strAcctNo)
                objCommand.Parameters.AddWithValue("@SQHomeCurrency", mSystemVariables.PL_HomeCurrencyCode)
                ' Without multicurrency, both currency parameters hold the home currency, so only
                ' home-currency accounts can match.
                If mSystemVariables.PL_MulticurrencyEnabled Then
                    objCommand.Parameters.AddWithValue("@SQForeignCurrency", cboCurrency.Text)
                Else
                    objCommand.Parameters.AddWithValue("@SQForeignCurrency", mSystemVariables.PL_HomeCurrencyCode)
                End If
            Case "Bank Transfer"
                Try
                    strAcctNo = mSysFunctions.GetAccountNumber(strText)

                    If strAcctNo.Contains("-") Then
                        Dim temp As Integer = CType(strAcctNo.Split("-"c)(0), Integer)
                    Else
                        Dim temp As Integer = strAcctNo
                    End If

                    ' Errors here leave the row as it is, and no query runs.
                    If mSystemVariables.PL_DepartmentsEnabled Then dept = mSysFunctions.GetDepartmentNumber(strText)
                Catch ex As Exception
                    Return ""
                End Try

                ' Bank transfers are always checked against the current-year tblAccounts, with no
                ' date or currency filter. Only active accounts in groups 1 or 2 and classes 1, 2,
                ' 11 or 12 that are not linked or inventory accounts qualify.
                strSelectFinal = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc FROM tblAccounts LEFT OUTER JOIN tblInv ON tblInv.intExpAcct = tblAccounts.intGLNumber WHERE tblAccounts.bitLinkAP = 0 AND tblAccounts.bitLinkAR = 0 AND tblAccounts.bitLinkDeposit = 0 AND tblAccounts.bitLinkPrePay = 0 AND tblAccounts.bitInventory = 0 AND (tblAccounts.intGroupCode = 1 OR tblAccounts.intGroupCode = 2) AND (tblAccounts.intAccClass = 1 OR tblAccounts.intAccClass = 2 OR tblAccounts.intAccClass = 11 OR tblAccounts.intAccClass = 12) AND (tblAccounts.bitInactive = 0) AND (tblAccounts.intGLNumber = @strText)  ORDER BY intGLNumber "
                objCommand.Parameters.AddWithValue("@strText", strAcctNo)
        End Select
        objCommand.CommandText = strSelectFinal
        objCommand.Connection = cn
        Dim objReader As SqlDataReader
        objReader = objCommand.ExecuteReader()

        ' When nothing matches, the focused row is left as it was.
        If objReader.HasRows = True Then
            objReader.Read()

            If gcBankManager.GetFocusedRowCellDisplayText("AccountType") <> "General Ledger" And gcBankManager.GetFocusedRowCellDisplayText("AccountType") <> "Bank Transfer" Then
                gcBankManager.SetFocusedRowCellValue("AccountName", objReader.GetString(0))
                gcBankManager.SetFocusedRowCellValue("AccountDescription", objReader.GetString(1))
            Else
                ' For ledger and transfer accounts, a nonzero department is appended after a
                ' slash. Example: account 1000 with dept 5 is stored as "1000/5".
                gcBankManager.SetFocusedRowCellValue("AccountName", objReader.GetString(0) & IIf(dept = 0, "", "/" & dept))
                gcBankManager.SetFocusedRowCellValue("AccountDescription", objReader.GetString(1))

                ' The reader must be closed before sqlSelect2 runs on the same connection, since a
                ' SqlConnection without multiple active result sets allows only one open reader.
                If objReader.IsClosed = False Then objReader.Close()

                ' The department must exist for this account in the department table for the
                ' matching year.
                If dept <> 0 Then
                    Dim sqlSelect2 As New SqlCommand
                    sqlSelect2.Connection = cn
                    If BMrow.Date < mSysVariables.dteCurrentYearBegan Then
                        sqlSelect2.CommandText = "SELECT COUNT(intGLNumber) FROM tblAccountsDeptLY WHERE intGLNumber = @SQAccount AND intDept = @SQDept"
                    Else
                        sqlSelect2.CommandText = "SELECT COUNT(intGLNumber) FROM tblAccountsDept WHERE intGLNumber = @SQAccount AND intDept = @SQDept"
                    End If
                    sqlSelect2.Parameters.AddWithValue("@SQAccount", strAcctNo)
                    sqlSelect2.Parameters.AddWithValue("@SQDept", dept)
                    Dim intCount As Integer = CType(sqlSelect2.ExecuteScalar, Integer)
                    ' On a missing department, the name is reduced to the bare account number
                    ' before the exception is raised. The exception is not caught here, so the
                    ' caller receives it.
                    If intCount < 1 Then
                        gcBankManager.SetFocusedRowCellValue("AccountName", strAcctNo)
                        Throw New InvalidUserOperationException("Department number not found.")
                    End If
                End If
            End If
            If objReader.IsClosed = False Then objReader.Close()
        End If
        ' Every close is guarded by IsClosed, so the no-rows path also closes the reader without a
        ' double close.
        If objReader.IsClosed = False Then objReader.Close()
    End Function

    ''' <summary>
    ''' Resolves the focused row's AccountName against the table for its AccountType, and falls back
    ''' to a picker dialog when there is no exact match. Passing True skips the direct match and
    ''' opens the picker with an empty search, as a button press does. Errors, including a missing
    ''' department, are shown in the error dialog rather than thrown.
    ''' </summary>
    Public Sub AccountNameButtonClick(Optional blFromButtonClick As Boolean = False)

        Dim dept As Integer = 0
        Dim strAcctNo As String = ""

        Dim dteAcctDate As Date
        Dim strSelectFinal As String = ""

        Try
            If gcBankManager.GetFocusedRowCellDisplayText("AccountType") = "" Then
                Throw New InvalidUserOperationException("Please select an account type to continue!")
            End If

            Dim strText = gcBankManager.GetFocusedRowCellDisplayText("AccountName")

            ' With the button flag set, the search text is cleared so the picker opens unfiltered.
            If blFromButtonClick Then strText = ""
            ' The cell is cleared first, so a failed lookup or a cancelled picker leaves the
            ' account name empty.
            gcBankManager.SetFocusedRowCellValue("AccountName", "")

            ' The row's Date cell is preferred. If it cannot be parsed, dtpDocDate is used, and if
            ' that also fails, the current time remains.
            dteAcctDate = Date.Now
            Try
                dteAcctDate = CDate(gcBankManager.GetFocusedRowCellDisplayText("Date"))
            Catch ex As Exception
                Try
                    dteAcctDate = dtpDocDate.DateTime
                Catch ex2 As Exception
                End Try
            End Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim objCommand As New SqlCommand

            Select Case gcBankManager.GetFocusedRowCellDisplayText("AccountType")
                Case mSystemVariables.PL_NameCustomer
                    strSelectFinal = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE strCustName = @strText OR strCustDesc = @strText"
                    objCommand.Parameters.AddWithValue("@strText", strText)

                Case mSystemVariables.PL_NameVendors
                    strSelectFinal = "SELECT strVendName, strVendDesc FROM tblVendors WHERE strVendName = @strText OR strVendDesc = @strText"
                    objCommand.Parameters.AddWithValue("@strText", strText)

                Case "General Ledger"

                    Try
                        ' Text that cannot be parsed as an account number skips the query and goes
                        ' straight to the picker, seeded with the typed text.
                        strAcctNo = mSysFunctions.GetAccountNumber(strText)
                        If strAcctNo.Contains("-") Then
                            Dim temp As Integer = CType(strAcctNo.Split("-"c)(0), Integer)
                        Else
                            Dim temp As Integer = strAcctNo
                        End If

                        If mSystemVariables.PL_DepartmentsEnabled Then
                            dept = mSysFunctions.GetDepartmentNumber(strText)
                        End If

                    Catch ex As Exception
                        GoTo LookUp
                    End Try

                    ' Like GetAccountNameFromCode, but the year test uses dteAcctDate resolved
                    ' above rather than a row object.
                    If dteAcctDate < mSysVariables.dteCurrentYearBegan Then
                        If blnAllowLinkedJE = False Then
                            strSelectFinal = "SELECT intGLNumber, strDesc FROM tblAccountsLY WHERE bitInactive = 0 AND bitLinkCEarnings = 0 AND bitLinkAR = 0 AND bitLinkAP = 0 AND bitLinkDeposit = 0 AND bitLinkPrePay = 0 AND intGLNumber NOT IN (SELECT intGLAsset FROM tblAccountSets WHERE blnService = 0 AND blnBuyout = 0) AND bitInactive = 0 AND (intGroupCode = 1 OR intGroupCode = 2) AND intGLNumber = @strText AND (strCurrency = @SQHomeCurrency OR strCurrency = @SQForeignCurrency)"
                        Else
                            strSelectFinal = "SELECT intGLNumber, strDesc FROM tblAccountsLY WHERE bitInactive = 0 AND (intAccClass <> 28) AND (intGroupCode = 1 OR intGroupCode = 2) AND intGLNumber = @strText AND (strCurrency = @SQHomeCurrency OR strCurrency = @SQForeignCurrency)"
                        End If
                    Else
                        If blnAllowLinkedJE = False Then
                            strSelectFinal = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE bitInactive = 0 AND bitLinkCEarnings = 0 AND bitLinkAR = 0 AND bitLinkAP = 0 AND bitLinkDeposit = 0 AND bitLinkPrePay = 0 AND intGLNumber NOT IN (SELECT intGLAsset FROM tblAccountSets WHERE blnService = 0 AND blnBuyout = 0) AND bitInactive = 0 AND (intGroupCode = 1 OR intGroupCode = 2) AND intGLNumber = @strText AND (strCurrency = @SQHomeCurrency OR strCurrency = @SQForeignCurrency)"
                        Else
                            strSelectFinal = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE bitInactive = 0 AND (intAccClass <> 28) AND (intGroupCode = 1 OR intGroupCode = 2) AND intGLNumber = @strText AND (strCurrency = @SQHomeCurrency OR strCurrency = @SQForeignCurrency)"
                        End If
                    End If
                    objCommand.Parameters.AddWithValue("@strText", strAcctNo)
                    objCommand.Parameters.AddWithValue("@SQHomeCurrency", mSystemVariables.PL_HomeCurrencyCode)
                    If mSystemVariables.PL_MulticurrencyEnabled Then
                        objCommand.Parameters.AddWithValue("@SQForeignCurrency", cboCurrency.Text)
                    Else
                        objCommand.Parameters.AddWithValue("@SQForeignCurrency", mSystemVariables.PL_HomeCurrencyCode)
                    End If
                Case "Bank Transfer"

                    Try

                        strAcctNo = mSysFunctions.GetAccountNumber(strText)

                        If strAcctNo.Contains("-") Then
                            Dim temp As Integer = CType(strAcctNo.Split("-"c)(0), Integer)
                        Else
                            Dim temp As Integer = strAcctNo
                        End If

                        If mSystemVariables.PL_DepartmentsEnabled Then dept = mSysFunctions.GetDepartmentNumber(strText)
                    Catch ex As Exception
                        GoTo LookUp
                    End Try

                    strSelectFinal = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc FROM tblAccounts LEFT OUTER JOIN tblInv ON tblInv.intExpAcct = tblAccounts.intGLNumber WHERE tblAccounts.bitLinkAP = 0 AND tblAccounts.bitLinkAR = 0 AND tblAccounts.bitLinkDeposit = 0 AND tblAccounts.bitLinkPrePay = 0 AND tblAccounts.bitInventory = 0 AND (tblAccounts.intGroupCode = 1 OR tblAccounts.intGroupCode = 2) AND (tblAccounts.intAccClass = 1 OR tblAccounts.intAccClass = 2 OR tblAccounts.intAccClass = 11 OR tblAccounts.intAccClass = 12) AND (tblAccounts.bitInactive = 0) AND (tblAccounts.intGLNumber = @strText)  ORDER BY intGLNumber "
                    objCommand.Parameters.AddWithValue("@strText", strAcctNo)
            End Select
            objCommand.CommandText = strSelectFinal
            objCommand.Connection = cn
            Dim objReader As SqlDataReader
            objReader = objCommand.ExecuteReader()

            ' A direct match is used only when the lookup was typed rather than triggered by the
            ' button; otherwise control falls into the picker branch.
            If objReader.HasRows = True And Not blFromButtonClick Then
                objReader.Read()

                If gcBankManager.GetFocusedRowCellDisplayText("AccountType") = mSystemVariables.PL_NameCustomer Or gcBankManager.GetFocusedRowCellDisplayText("AccountType") = mSystemVariables.PL_NameVendors Then
                    gcBankManager.SetFocusedRowCellValue("AccountName", objReader.GetString(0))
                    gcBankManager.SetFocusedRowCellValue("AccountDescription", objReader.GetString(1))
                Else
                    ' Same "/dept" suffix rule as in GetAccountNameFromCode. Example: account 1000
                    ' with dept 5 becomes "1000/5".
                    gcBankManager.SetFocusedRowCellValue("AccountName", objReader.GetString(0) & IIf(dept = 0, "", "/" & dept))
                    gcBankManager.SetFocusedRowCellValue("AccountDescription", objReader.GetString(1))
                    ' Closed before the department count runs on the same connection.
                    If objReader.IsClosed = False Then objReader.Close()
                    If dept <> 0 Then
                        Dim sqlSelect2 As New SqlCommand
                        sqlSelect2.Connection = cn
                        If dteAcctDate < mSysVariables.dteCurrentYearBegan Then
                            sqlSelect2.CommandText = "SELECT COUNT(intGLNumber) FROM tblAccountsDeptLY WHERE intGLNumber = @SQAccount AND intDept = @SQDept"
                        Else
                            sqlSelect2.CommandText = "SELECT COUNT(intGLNumber) FROM tblAccountsDept WHERE intGLNumber = @SQAccount AND intDept = @SQDept"
                        End If
                        sqlSelect2.Parameters.AddWithValue("@SQAccount", strAcctNo)
                        sqlSelect2.Parameters.AddWithValue("@SQDept", dept)
                        Dim intCount As Integer = CType(sqlSelect2.ExecuteScalar, Integer)
                        ' The thrown exception is caught by the outer Catch below, which closes cn
                        ' and shows the message, leaving the bare account number in the cell.
                        If intCount < 1 Then
                            gcBankManager.SetFocusedRowCellValue("AccountName", strAcctNo)
                            Throw New InvalidUserOperationException("Department number not found.")
                        End If
                    End If
                End If

                If objReader.IsClosed = False Then objReader.Close()

            Else ' no match found: begin looking up   - pressing button.

                If objReader.IsClosed = False Then objReader.Close()

LookUp:
                ' Both cells are cleared before the picker opens, so cancelling the dialog leaves
                ' the row without an account.
                gcBankManager.SetFocusedRowCellValue("AccountName", "")
                gcBankManager.SetFocusedRowCellValue("AccountDescription", "")

                Select Case gcBankManager.GetFocusedRowCellDisplayText("AccountType")
                    Case mSystemVariables.PL_NameCustomer

                        Dim DlgObject As New frmCustomerPickerNew(True, "", False, "", "", Nothing, False, Nothing)
                        ' The picker's search box is preloaded with the typed text. On a button
                        ' press, that text is empty.
                        DlgObject.txtSearch.Text = strText
                        If DlgObject.ShowDialog(frmBankManagerStatementPreview) = Windows.Forms.DialogResult.OK Then
                            gcBankManager.SetFocusedRowCellValue("AccountName", DlgObject.strCustNumberPicked)
                            gcBankManager.SetFocusedRowCellValue("AccountDescription", DlgObject.strCustNamePicked)
                        End If

                    Case mSystemVariables.PL_NameVendors
                        Dim DlgObject As New frmVendorPickerNew(True, "", "", Nothing, False, "", Nothing)
                        DlgObject.txtSearch.Text = strText
                        If DlgObject.ShowDialog(frmBankManagerStatementPreview) = Windows.Forms.DialogResult.OK Then
                            gcBankManager.SetFocusedRowCellValue("AccountName", DlgObject.strVendNumberPicked)
                            gcBankManager.SetFocusedRowCellValue("AccountDescription", DlgObject.strVendNamePicked)
                        End If
                    Case "General Ledger"
                        Dim DlgObject As frmAccountPicker
                        ' The second constructor argument is True for dates before the current
                        ' year and False otherwise. The account filter depends only on whether
                        ' linked entries are allowed.
                        If dteAcctDate < mSysVariables.dteCurrentYearBegan Then

                            Dim sIncludeType As frmAccountPicker.AcctToFind
                            If blnAllowLinkedJE = False Then
                                sIncludeType = frmAccountPicker.AcctToFind.AllGLEntryNoBank
                            Else
                                sIncludeType = frmAccountPicker.AcctToFind.AllAcctsNoBank
                            End If
                            DlgObject = New frmAccountPicker(sIncludeType, True, True, cboCurrency.Text, strText, Nothing, Nothing, False, "", Nothing, False)
                        Else
                            Dim sIncludeType As frmAccountPicker.AcctToFind
                            If blnAllowLinkedJE = False Then
                                sIncludeType = frmAccountPicker.AcctToFind.AllGLEntryNoBank
                            Else
                                sIncludeType = frmAccountPicker.AcctToFind.AllAcctsNoBank
                            End If
                            DlgObject = New frmAccountPicker(sIncludeType, False, True, cboCurrency.Text, strText, Nothing, Nothing, False, "", Nothing, False)
                        End If
                        If DlgObject.ShowDialog(frmBankManagerStatementPreview) = Windows.Forms.DialogResult.OK Then
                            gcBankManager.SetFocusedRowCellValue("AccountName", DlgObject.strPickedAcctDeptString)
                            gcBankManager.SetFocusedRowCellValue("AccountDescription", DlgObject.strPickedAccountDesc)
                        End If

                    Case "Bank Transfer"
                        ' The bank-transfer picker is not seeded with the typed text and is opened
                        ' for all currencies, regardless of cboCurrency.
                        Dim DlgObject As New frmAccountPicker(frmAccountPicker.AcctToFind.BankTransfer, False, True, "All Currencies", "", Nothing, Nothing, False, "", Nothing, False)
                        If DlgObject.ShowDialog(frmBankManagerStatementPreview) = Windows.Forms.DialogResult.OK Then
                            gcBankManager.SetFocusedRowCellValue("AccountName", DlgObject.strPickedAcctDeptString)
                            gcBankManager.SetFocusedRowCellValue("AccountDescription", DlgObject.strPickedAccountDesc)
                        End If
                End Select

            End If

            ' ConnectionState converts to Boolean as nonzero, so any state other than Closed
            ' closes the connection here and in the Catch.
            If cn.State Then cn.Close()

        Catch ex As Exception
            If cn.State Then cn.Close()
            mSystemVariables.ErrorDialog.Show(ex, frmBankManager, False)
        End Try


        ' Runs after both success and error. Moving to column 6 first means the assignment to
        ' column 4 changes the current column even when column 4 was already current, and focus
        ' then lands on column 4.
        gcBankManager.CurrentColumn = gcBankManager.Columns(6)
        gcBankManager.CurrentColumn = gcBankManager.Columns(4)
        gcBankManager.CurrentColumn.Focus()

    End Sub


End Class

End Namespace
