' Lets the user split one bank statement line's total across several account rows in the
' gcSplitting grid and only accepts the split when nothing is left to allocate. Load seeds the
' grid with a single BMSetup row, reads company options from tblCoOpts, and takes the total from
' the row currently selected in the statement preview. CalcIT turns the rows into the amount-left
' figure; the grid's editor events call it after edits, add blank rows and prefill amounts with
' what is left. AccountNameButtonClick resolves typed account text against the database by account
' type, or falls back to a picker dialog. Each database step opens the shared cn connection and
' closes it again before returning.
Imports Palladium.DAL

Namespace NorreLio.PalladiumEnterprise
Public Class ucBankManagerSplit


    ''' <summary>
    ''' Company options filled by Load from tblCoOpts, one column each in the order of its SELECT;
    ''' blnAllowLinkedJE decides which General Ledger query and picker mode AccountNameButtonClick
    ''' uses.
    ''' </summary>
    Dim blnAutoCenters As Boolean = False
    Dim blnCenterAllocPerc As Boolean = False
    Dim blnAutoProjects As Boolean = False
    Dim blnCenterCalledByAuto As Boolean = False
    Dim intDefUpdateBank As Integer = 0
    Dim blnAllowLinkedJE As Boolean = False
    Dim GLRPJDeptRequired As Palladium.Common.Settings.mEnums.PL_DepartmentReq


    Private Sub UserControl_Loaded(sender As Object, e As Windows.RoutedEventArgs)

        Load()


    End Sub

    ''' <summary>
    ''' Builds the grid's first row, loads options, then sets the total. If the options query fails,
    ''' the error is shown and the method returns before the total is read, so nudTotal keeps its
    ''' previous value and CalcIT is not run.
    ''' </summary>
    Sub Load()

        ' A BindingList lets rows added later by the editor events show up in the grid without
        ' rebinding.
        Dim dt As New ComponentModel.BindingList(Of Global.Palladium.DAL.BMSetup)()

        Dim bms As New Global.Palladium.DAL.BMSetup

        ' These four account type texts are the ones AccountNameButtonClick and
        ' TableView_CellValueChanged match against, so a new type needs a case there as well.
        bms.strAccountTypes.Add(mSystemVariables.PL_NameCustomer)
        bms.strAccountTypes.Add(mSystemVariables.PL_NameVendors)
        bms.strAccountTypes.Add("Bank Transfer")
        bms.strAccountTypes.Add("General Ledger")

        bms.strDocumentTypes.Add("Receipt")
        bms.strDocumentTypes.Add("Payment")

        dt.Add(bms)


        Me.gcSplitting.ItemsSource = dt


        Try

            ' The Finally below closes the connection on success and failure alike, so each call
            ' leaves cn closed.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim SQCmd As New SqlClient.SqlCommand("SELECT bitPCRecPayJnl, bitJELinked, intDefUpdateBank, bitProjRecPayJnl, bitPCAllocPerc, intGLRPJDepartmentReq FROM tblCoOpts", cn)

            Using oRd As SqlClient.SqlDataReader = SQCmd.ExecuteReader
                ' Each read overwrites the fields, so if tblCoOpts held several rows the last one
                ' would win.
                While oRd.Read
                    blnAutoCenters = oRd.Item(0)
                    blnAllowLinkedJE = oRd.Item(1)
                    intDefUpdateBank = oRd.Item(2)
                    blnAutoProjects = oRd.Item(3)
                    blnCenterAllocPerc = oRd.Item(4)
                    GLRPJDeptRequired = oRd.Item(5)
                End While
            End Using


        Catch ex As Exception
            ErrorDialog.Show(ex, frmBankManager, False)
            Exit Sub
        Finally
            Try
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch : End Try

        End Try


        Dim bm As BMSetup = CType(frmBankManagerStatementPreview.UcBankManagerStatementPreview1.gcPreview.CurrentItem, BMSetup)
        Me.nudTotal.Value = bm.Total

        ' The first row starts with the whole total, but CalcIT ignores it until it has an account
        ' name. With a total of 500, Amount Left shows 500 until that row is named and 0
        ' afterwards.
        bms.Amount = bm.Total

        CalcIT()

    End Sub

    ''' <summary>
    ''' Sums Amount over rows whose AccountName is neither Nothing nor empty and shows total minus
    ''' that sum. Example: total 500, named rows of 200 and 150, plus an unnamed row of 100, gives
    ''' 500 - 350 = 150 left.
    ''' </summary>
    Sub CalcIT()

        Dim dt As ComponentModel.BindingList(Of Global.Palladium.DAL.BMSetup) = CType(Me.gcSplitting.ItemsSource, ComponentModel.BindingList(Of Global.Palladium.DAL.BMSetup))

        Dim total As Decimal = 0

        For Each bms In dt


            If IsNothing(bms.AccountName) = False Then

                If bms.AccountName = "" Then
                    'do nothing
                Else

                    total += bms.Amount

                End If

            End If

        Next

        Me.nudAmountLeft.Value = Me.nudTotal.Value - total

    End Sub

    ''' <summary>
    ''' Setting DialogResult on the hosting form closes it when it is shown modally, with the split
    ''' discarded.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As Windows.RoutedEventArgs)

        frmBankManagerSplit.DialogResult = System.Windows.Forms.DialogResult.Cancel

    End Sub

    ''' <summary>
    ''' Recalculates first so edits made since the last CalcIT count. Any nonzero remainder blocks
    ''' the OK, so over-allocating by 20 (Amount Left -20) is refused just like under-allocating.
    ''' </summary>
    Private Sub btnOK_Click(sender As Object, e As Windows.RoutedEventArgs)

        Dim dt As ComponentModel.BindingList(Of Global.Palladium.DAL.BMSetup) = CType(Me.gcSplitting.ItemsSource, ComponentModel.BindingList(Of Global.Palladium.DAL.BMSetup))

        CalcIT()

        If Me.nudAmountLeft.Value <> 0 Then
            MessageBox.Show("Please fully allocate the split amount.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)


            Exit Sub
        End If

        frmBankManagerSplit.DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub

    Private Sub btnAccountName_DefaultButtonClick(sender As Object, e As Windows.RoutedEventArgs)

        AccountNameButtonClick(True)

    End Sub

    ''' <summary>
    ''' Before an editor opens, makes sure there is a row to edit and gives it a useful amount. With
    ''' no current item, a new row is appended carrying the remaining amount. An existing row whose
    ''' amount is still 0 receives the remainder, and CalcIT then refreshes the display. Example:
    ''' total 500 with 350 allocated gives the row 150.
    ''' </summary>
    Private Sub TableView_ShowingEditor(sender As Object, e As DevExpress.Xpf.Grid.ShowingEditorEventArgs)

        Dim bms As BMSetup = CType(gcSplitting.CurrentItem, BMSetup)

        Dim dt As ComponentModel.BindingList(Of Global.Palladium.DAL.BMSetup) = CType(Me.gcSplitting.ItemsSource, ComponentModel.BindingList(Of Global.Palladium.DAL.BMSetup))

        If IsNothing(bms) = True Then

            bms = New Global.Palladium.DAL.BMSetup()

            bms.strAccountTypes.Add(mSystemVariables.PL_NameCustomer)
            bms.strAccountTypes.Add(mSystemVariables.PL_NameVendors)
            bms.strAccountTypes.Add("Bank Transfer")
            bms.strAccountTypes.Add("General Ledger")

            bms.strDocumentTypes.Add("Receipt")
            bms.strDocumentTypes.Add("Payment")

            bms.Amount = Me.nudAmountLeft.Value

            dt.Add(bms)

        Else

            If bms.Amount = 0 Then
                bms.Amount = Me.nudAmountLeft.Value
                CalcIT()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Runs when an editor closes. An empty account type cancels further handling. A closed account
    ''' name editor triggers the account lookup. Afterwards, a row that has a type but no name makes
    ''' a new blank row get appended.
    ''' </summary>
    Private Sub TableView_ValidateRow(sender As Object, e As DevExpress.Xpf.Grid.GridRowValidationEventArgs)

    End Sub

    Private Sub TableView_HiddenEditor(sender As Object, e As DevExpress.Xpf.Grid.EditorEventArgs)

        Dim Value As String = gcSplitting.GetCellValue(e.RowHandle, e.Column.FieldName)

        Select Case e.Column.FieldName.ToLower

            Case "accounttype"

                Try

                    ' Throwing here only jumps to the Catch, which marks the event handled and
                    ' leaves before any row is added or CalcIT runs. Focus goes back to the
                    ' account type column, and the row gets the remainder if its amount is 0.
                    If Value = "" Then


                        gcSplitting.CurrentColumn = gcSplitting.Columns.Item(e.Column.FieldName)


                        CType(gcSplitting.CurrentColumn, System.Windows.ContentElement).Focus()

                        Dim dt As BMSetup = CType(gcSplitting.CurrentItem, BMSetup)

                        If dt.Amount = 0 Then
                            dt.Amount = Me.nudAmountLeft.Value
                        End If

                        Throw New Exception("No Account Type")


                    End If


                Catch ex As Exception

                    e.Handled = True
                    Exit Sub

                End Try

            Case "accountname"
                AccountNameButtonClick()

        End Select

        Dim blnAddNewLine As Boolean = False

        Try


            ' If AccountType is Nothing, the ToString call throws and the outer Catch leaves
            ' blnAddNewLine False. An AccountName that is Nothing throws in the inner Try, which
            ' counts as an empty name and adds a row.
            If gcSplitting.GetCellValue(e.RowHandle, "AccountType").ToString.Trim.Length > 0 Then


                Try

                    If gcSplitting.GetCellValue(e.RowHandle, "AccountName").ToString.Trim.Length = 0 Then


                        blnAddNewLine = True

                    Else

                        e.Handled = False


                    End If

                Catch ex As Exception

                    blnAddNewLine = True

                End Try

            End If

        Catch ex As Exception


            e.Handled = False

        End Try


        If blnAddNewLine = True Then

            Dim dt As ComponentModel.BindingList(Of Global.Palladium.DAL.BMSetup) = CType(Me.gcSplitting.ItemsSource, ComponentModel.BindingList(Of Global.Palladium.DAL.BMSetup))

            Dim bms As New Global.Palladium.DAL.BMSetup

            bms.strAccountTypes.Add(mSystemVariables.PL_NameCustomer)
            bms.strAccountTypes.Add(mSystemVariables.PL_NameVendors)
            bms.strAccountTypes.Add("Bank Transfer")
            bms.strAccountTypes.Add("General Ledger")

            bms.strDocumentTypes.Add("Receipt")
            bms.strDocumentTypes.Add("Payment")

            ' The appended row starts at 0, so ShowingEditor fills it with the remainder when it
            ' is next edited.
            bms.Amount = 0

            dt.Add(bms)

        End If

        CalcIT()


    End Sub


    ''' <summary>
    ''' Resolves the focused row's typed account text into an account name and description. For
    ''' customers and vendors, the text may equal either the stored name or the stored description.
    ''' For General Ledger and Bank Transfer, the text is converted into an account number. With no
    ''' match, or when called from the button (blFromButtonClick True), the matching picker dialog
    ''' opens with the text as its search.
    ''' </summary>
    Sub AccountNameButtonClick(Optional ByVal blFromButtonClick As Boolean = False)

        ' BeginDataUpdate is paired with EndDataUpdate after the Try, so the grid resumes updates
        ' even after an error has been shown.
        gcSplitting.BeginDataUpdate()
        Dim intDept As Integer = 0
        Dim strAcct As String = ""
        Try

            If gcSplitting.GetFocusedRowCellDisplayText("AccountType") = "" Then


                ' Moving to column 4 and then back to column 3 makes the current column really
                ' change before focus is set. The exception then reaches the Catch, which shows
                ' the message through ErrorDialog.
                gcSplitting.CurrentColumn = gcSplitting.Columns(4)

                gcSplitting.CurrentColumn = gcSplitting.Columns(3)
                CType(gcSplitting.CurrentColumn, System.Windows.ContentElement).Focus()

                Throw New Palladium.Common.Settings.InvalidUserOperationException("Please select an account type to continue!")

            End If


            Dim strText As String = gcSplitting.GetFocusedRowCellDisplayText("AccountName")

            ' The name is blanked before the lookup, so a failed or cancelled lookup never leaves
            ' stale text behind.
            gcSplitting.SetFocusedRowCellValue("AccountName", "")

            Dim strSQL As String = ""

            ' dteCurrentView is the current moment, so the prior-year (LY) tables are chosen only
            ' when dteCurrentYearBegan lies after now.
            Dim dteCurrentView As Date = Date.Now

            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim SQCmd As New SqlClient.SqlCommand


            Select Case gcSplitting.GetFocusedRowCellDisplayText("AccountType")


                Case mSystemVariables.PL_NameCustomer
                    strSQL = "SELECT strCustName, strCustDesc FROM tblCustomers WHERE strCustName = @strText OR strCustDesc = @strText"


                    SQCmd.Parameters.AddWithValue("@strText", strText)


                Case mSystemVariables.PL_NameVendors
                    strSQL = "SELECT strVendName, strVendDesc FROM tblVendors WHERE strVendName = @strText OR strVendDesc = @strText"


                    SQCmd.Parameters.AddWithValue("@strText", strText)


                Case "General Ledger"

                    Try

                        ' The CInt conversions only test that the account part before any "-" is
                        ' numeric. If that fails, or department lookup fails, control jumps to the
                        ' picker path instead of querying.
                        strAcct = Palladium.Common.Settings.mSysFunctions.GetAccountNumber(CStr(strText))

                        If strAcct.Contains("-") Then
                            Dim intAcct As Integer = CInt(strAcct.Split("-"c)(0))

                        Else
                            Dim intAcct As Integer = CInt(strAcct)

                        End If


                        If mSystemVariables.PL_DepartmentsEnabled = True Then
                            intDept = Palladium.Common.Settings.mSysFunctions.GetDepartmentNumber(strText)
                        End If
                    Catch jfj As Exception
                        GoTo SkipTheStupid
                    End Try

                    ' The query must match the account number and be active, with group code 1 or
                    ' 2. Without linked JEs allowed it also excludes linked control accounts and
                    ' asset accounts of tblAccountSets; otherwise it excludes only account class
                    ' 28.
                    If dteCurrentView < Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan Then

                        If blnAllowLinkedJE = False Then
                            strSQL = "SELECT intGLNumber, strDesc FROM tblAccountsLY WHERE bitInactive = 0 AND bitLinkCEarnings = 0 AND bitLinkAR = 0 AND bitLinkAP = 0 AND bitLinkDeposit = 0 AND bitLinkPrePay = 0 AND intGLNumber NOT IN (SELECT intGLAsset FROM tblAccountSets WHERE blnService = 0 AND blnBuyout = 0) AND bitInactive = 0 AND (intGroupCode = 1 OR intGroupCode = 2) AND intGLNumber = @strText AND (strCurrency = @SQHomeCurrency OR strCurrency = @SQForeignCurrency)"
                        Else
                            strSQL = "SELECT intGLNumber, strDesc FROM tblAccountsLY WHERE bitInactive = 0 AND (intAccClass <> 28) AND (intGroupCode = 1 OR intGroupCode = 2) AND intGLNumber = @strText AND (strCurrency = @SQHomeCurrency OR strCurrency = @SQForeignCurrency)"
                        End If

                    Else

                        If blnAllowLinkedJE = False Then
                            strSQL = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE bitInactive = 0 AND bitLinkCEarnings = 0 AND bitLinkAR = 0 AND bitLinkAP = 0 AND bitLinkDeposit = 0 AND bitLinkPrePay = 0 AND intGLNumber NOT IN (SELECT intGLAsset FROM tblAccountSets WHERE blnService = 0 AND blnBuyout = 0) AND bitInactive = 0 AND (intGroupCode = 1 OR intGroupCode = 2) AND intGLNumber = @strText AND (strCurrency = @SQHomeCurrency OR strCurrency = @SQForeignCurrency)"
                        Else
                            strSQL = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE bitInactive = 0 AND (intAccClass <> 28) AND (intGroupCode = 1 OR intGroupCode = 2) AND intGLNumber = @strText AND (strCurrency = @SQHomeCurrency OR strCurrency = @SQForeignCurrency)"
                        End If
                    End If


                    SQCmd.Parameters.AddWithValue("@strText", strAcct)


                    SQCmd.Parameters.AddWithValue("@SQHomeCurrency", mSystemVariables.PL_HomeCurrencyCode)

                    If mSystemVariables.PL_MulticurrencyEnabled Then
                        SQCmd.Parameters.AddWithValue("@SQForeignCurrency", mSystemVariables.PL_HomeCurrencyCode)
                    Else
                        SQCmd.Parameters.AddWithValue("@SQForeignCurrency", mSystemVariables.PL_HomeCurrencyCode)
                    End If


                Case "Bank Transfer"

                    Try

                        strAcct = Palladium.Common.Settings.mSysFunctions.GetAccountNumber(CStr(strText))

                        If strAcct.Contains("-") Then
                            Dim intAcct As Integer = CInt(strAcct.Split("-"c)(0))

                        Else
                            Dim intAcct As Integer = CInt(strAcct)

                        End If


                        intDept = 0

                    Catch jfj As Exception
                        GoTo SkipTheStupid
                    End Try

                    ' Transfers are limited to active, non-inventory, non-linked accounts of group
                    ' 1 or 2 and classes 1, 2, 11 or 12, matched on the converted account number.
                    strSQL = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc FROM tblAccounts LEFT OUTER JOIN tblInv ON tblInv.intExpAcct = tblAccounts.intGLNumber WHERE tblAccounts.bitLinkAP = 0 AND tblAccounts.bitLinkAR = 0 " &
                                        "AND tblAccounts.bitLinkDeposit = 0 AND tblAccounts.bitLinkPrePay = 0 AND tblAccounts.bitInventory = 0 AND (tblAccounts.intGroupCode = 1 OR tblAccounts.intGroupCode = 2) AND (tblAccounts.intAccClass = 1 OR tblAccounts.intAccClass = 2 OR tblAccounts.intAccClass = 11 OR tblAccounts.intAccClass = 12) AND (tblAccounts.bitInactive = 0) AND (tblAccounts.intGLNumber = @strText)  ORDER BY intGLNumber "

                    SQCmd.Parameters.AddWithValue("@strText", strAcct)


            End Select

            SQCmd.CommandText = strSQL
            SQCmd.Connection = cn

            Dim oRd As SqlClient.SqlDataReader = SQCmd.ExecuteReader

            ' The first matching row fills the cells. A call from the button skips this branch and
            ' always goes to the picker.
            If oRd.HasRows And blFromButtonClick = False Then

                oRd.Read()

                If gcSplitting.GetFocusedRowCellDisplayText("AccountType") <> "General Ledger" Then
                    gcSplitting.SetFocusedRowCellValue("AccountName", oRd.GetString(0))
                    gcSplitting.SetFocusedRowCellValue("AccountDescription", oRd.GetString(1))
                Else
                    ' When a department was found, the name carries it after a slash: account 1200
                    ' with department 5 becomes "1200/5".
                    gcSplitting.SetFocusedRowCellValue("AccountName", oRd.GetString(0) & IIf(intDept = 0, "", "/" & intDept))
                    gcSplitting.SetFocusedRowCellValue("AccountDescription", oRd.GetString(1))
                    ' The reader is closed before the department count runs, because a
                    ' SqlConnection allows one open reader unless multiple active result sets are
                    ' enabled.
                    If oRd.IsClosed = False Then oRd.Close()
                    If intDept <> 0 Then

                        Dim SQCmd2 As New SqlClient.SqlCommand
                        SQCmd2.Connection = cn
                        If dteCurrentView < Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan Then
                            SQCmd2.CommandText = "SELECT COUNT(intGLNumber) FROM tblAccountsDeptLY WHERE intGLNumber = @SQAccount AND intDept = @SQDept"
                        Else
                            SQCmd2.CommandText = "SELECT COUNT(intGLNumber) FROM tblAccountsDept WHERE intGLNumber = @SQAccount AND intDept = @SQDept"
                        End If

                        SQCmd2.Parameters.AddWithValue("@SQAccount", strAcct)
                        SQCmd2.Parameters.AddWithValue("@SQDept", intDept)

                        ' When the account has no such department in tblAccountsDept, or
                        ' tblAccountsDeptLY for the prior year, the name drops back to the bare
                        ' account number and the error is shown.
                        If CType(SQCmd2.ExecuteScalar, Integer) < 1 Then
                            gcSplitting.SetFocusedRowCellValue("AccountName", strAcct)
                            Throw New Palladium.Common.Settings.InvalidUserOperationException("Department number not found.")

                        End If

                    End If

                End If


                If oRd.IsClosed Then
                Else
                    oRd.Close()
                End If
            Else

                If oRd.IsClosed = False Then oRd.Close()

' Reached both when nothing matched and by the jump from a failed account conversion. Either way
' the cells are cleared and the picker matching the type opens.
SkipTheStupid:

                gcSplitting.SetFocusedRowCellValue("AccountName", "")

                gcSplitting.SetFocusedRowCellValue("AccountDescription", "")


                Select Case gcSplitting.GetFocusedRowCellDisplayText("AccountType")

                    Case mSystemVariables.PL_NameCustomer


                        Dim frmCustomer As New frmCustomerPickerNew(True, "", False, "", "", Date.MinValue, False, Nothing)
                        frmCustomer.txtSearch.Text = strText
                        If frmCustomer.ShowDialog(frmBankManagerMappings) = System.Windows.Forms.DialogResult.OK Then

                            gcSplitting.SetFocusedRowCellValue("AccountName", frmCustomer.strCustNumberPicked)
                            gcSplitting.SetFocusedRowCellValue("AccountDescription", frmCustomer.strCustNamePicked)

                        End If

                    Case mSystemVariables.PL_NameVendors

                        Dim frmCustomer As New frmVendorPickerNew(True, "", "", Date.MinValue, False, "", Nothing)
                        frmCustomer.txtSearch.Text = strText
                        If frmCustomer.ShowDialog(frmBankManagerMappings) = System.Windows.Forms.DialogResult.OK Then

                            gcSplitting.SetFocusedRowCellValue("AccountName", frmCustomer.strVendNumberPicked)
                            gcSplitting.SetFocusedRowCellValue("AccountDescription", frmCustomer.strVendNamePicked)

                        End If

                    Case "General Ledger"

                        Dim frmacct As frmAccountPicker

                        If dteCurrentView < Palladium.Common.Settings.mSysVariables.dteCurrentYearBegan Then

                            If blnAllowLinkedJE = False Then
                                frmacct = New frmAccountPicker(frmAccountPicker.AcctToFind.AllGLEntryNoBank, True, True, mSystemVariables.PL_HomeCurrencyCode, strText, 0, Date.MinValue, False, "", Nothing, False)
                            Else
                                frmacct = New frmAccountPicker(frmAccountPicker.AcctToFind.AllAcctsNoBank, True, True, mSystemVariables.PL_HomeCurrencyCode, strText, 0, Date.MinValue, False, "", Nothing, False)
                            End If

                        Else
                            If blnAllowLinkedJE = False Then
                                frmacct = New frmAccountPicker(frmAccountPicker.AcctToFind.AllGLEntryNoBank, False, True, mSystemVariables.PL_HomeCurrencyCode, strText, 0, Date.MinValue, False, "", Nothing, False)
                            Else
                                frmacct = New frmAccountPicker(frmAccountPicker.AcctToFind.AllAcctsNoBank, False, True, mSystemVariables.PL_HomeCurrencyCode, strText, 0, Date.MinValue, False, "", Nothing, False)
                            End If

                        End If

                        If frmacct.ShowDialog(frmBankManagerMappings) = System.Windows.Forms.DialogResult.OK Then

                            gcSplitting.SetFocusedRowCellValue("AccountName", frmacct.strPickedAcctDeptString)
                            gcSplitting.SetFocusedRowCellValue("AccountDescription", frmacct.strPickedAccountDesc)

                        End If

                    Case "Bank Transfer"

                        ' The bank transfer picker searches all currencies and starts with no
                        ' search text, unlike the other pickers, which start from the typed text.
                        Dim frmacct As New frmAccountPicker(frmAccountPicker.AcctToFind.BankTransfer, False, True, "All Currencies", "", 0, Date.MinValue, False, "", Nothing, False)

                        If frmacct.ShowDialog(frmBankManagerStatementPreview) = System.Windows.Forms.DialogResult.OK Then

                            gcSplitting.SetFocusedRowCellValue("AccountName", frmacct.strPickedAcctDeptString)
                            gcSplitting.SetFocusedRowCellValue("AccountDescription", frmacct.strPickedAccountDesc)

                        End If


                End Select

            End If


            If Not cn.State = ConnectionState.Closed Then cn.Close()

            ' Same column 4, then 3, switch as above, so focus returns to column 3 after the
            ' lookup.
            gcSplitting.CurrentColumn = gcSplitting.Columns(4)

            gcSplitting.CurrentColumn = gcSplitting.Columns(3)
            CType(gcSplitting.CurrentColumn, System.Windows.ContentElement).Focus()


        Catch ex As Exception
            ' Errors, including the department and missing type messages, close the connection and
            ' are shown instead of thrown, so the grid event that called this continues.
            If Not cn.State = ConnectionState.Closed Then cn.Close()
            ErrorDialog.Show(ex, frmBankManagerSplit, False)
        End Try

        gcSplitting.EndDataUpdate()

    End Sub

    Private Sub TableView_CellValueChanging(sender As Object, e As DevExpress.Xpf.Grid.CellValueChangedEventArgs)

    End Sub

    ''' <summary>
    ''' Keeps AccountType limited to the listed types. A value outside the list clears the type,
    ''' name and description. A value in the list that differs from the old one still clears name
    ''' and description, so a name chosen for a customer cannot stay once the row becomes a vendor.
    ''' Any error only leaves the event unhandled.
    ''' </summary>
    Private Sub TableView_CellValueChanged(sender As Object, e As DevExpress.Xpf.Grid.CellValueChangedEventArgs)

        If e.Column.Name = "colAccountType" Then

            Try
                Dim bms As BMSetup = CType(gcSplitting.CurrentItem, BMSetup)


                If bms.strAccountTypes.Contains(CType(e.Value, String)) Then

                    e.Handled = True

                Else

                    e.Handled = False

                    If e.Value <> "" Then

                        gcSplitting.SetFocusedRowCellValue("AccountType", "")

                    End If


                    gcSplitting.SetFocusedRowCellValue("AccountName", "")

                    gcSplitting.SetFocusedRowCellValue("AccountDescription", "")


                End If

                If e.OldValue <> e.Value Then
                    gcSplitting.SetFocusedRowCellValue("AccountName", "")

                    gcSplitting.SetFocusedRowCellValue("AccountDescription", "")
                End If

            Catch ex As Exception
                e.Handled = False
            End Try


        End If

    End Sub
End Class
End Namespace
